Partial Module mod_Utilities

    ''' <summary>
    ''' Fills the global customer table with one header row and then 98 records, each keyed by the
    ''' instrument serial number in field 0. Field layout: 0 is the serial, 1 the institution, 2 the
    ''' software product, 3 the software expiry, 4 the service expiry, 5 the support flag, 6 to 9
    ''' the four calibration correction factors, and 10 the contact e-mail. A loop over records that
    ''' uses UBound(garrCustomers, 2) reaches 100, so it will also meet the two unset rows at the
    ''' end.
    ''' </summary>
    Sub SetupCustomers()
        ' ReDim without Preserve throws away whatever the table held, so calling this again
        ' rebuilds it from scratch and loses any changes made at run time. The first index picks
        ' the field and the second picks the record, so records run along dimension 2 as
        ' garrCustomers(field, row). The upper bounds are 20 and 100, which gives field slots 0 to
        ' 20 and row slots 0 to 100. Only fields 0 to 10 and rows 0 to 98 are filled below, so
        ' rows 99 and 100 stay Nothing. Writing to row 101 would throw IndexOutOfRangeException.
        ReDim garrCustomers(20, 100)
        ' Row 0 is a header, not a record. Fields 0 to 4 and 10 hold column titles, but fields 5
        ' to 9 hold True and zeros instead. A scan that starts at row 0 would therefore see a
        ' serial of "Serial Number" with a support flag of True and all-zero factors.
        garrCustomers(0, 0) = "Serial Number"
        ' Each header title sits at the same field index as the data it names, so field 1 of row 0
        ' titles field 1 of every record. The first dimension has 21 slots, but fields 11 to 20
        ' are never set in any row. A loop up to UBound(garrCustomers, 1) therefore reaches 20 and
        ' meets ten unset slots in every row, header included.
        garrCustomers(1, 0) = "Institution"
        garrCustomers(2, 0) = "Software Application"
        garrCustomers(3, 0) = "Software Expiry"
        garrCustomers(4, 0) = "Service Expiry"
        ' Field 5 is True here, so a count of rows whose flag is True gives 37 if it starts at row
        ' 0 but 36 if it starts at row 1. The 36 are the ten flagged records among rows 1 to 71
        ' plus the 26 records in rows 73 to 98.
        garrCustomers(5, 0) = True
        ' With zeros in fields 6 to 9, the header also looks like a record with no correction
        ' factors. Thirty-one records between rows 1 and 98 have all four factors at 0, so a count
        ' of such rows that starts at row 0 reaches 32 instead.
        garrCustomers(6, 0) = 0
        garrCustomers(7, 0) = 0
        garrCustomers(8, 0) = 0
        garrCustomers(9, 0) = 0
        ' This is the last title set in the header row. No field above 10 has a title, and no
        ' field above 10 has a value in any row.
        garrCustomers(10, 0) = "Contact email"

        ' Records fill rows 1 to 98 with no gap between them. A row number has no fixed link to
        ' the serial stored in it, so finding the record for a serial means scanning field 0 row
        ' by row and comparing the whole string.
        garrCustomers(0, 1) = "89A0"
        garrCustomers(1, 1) = "Northfield Research"
        garrCustomers(2, 1) = "UMIS"
        ' VB date literals are always month/day/year, whatever the machine's locale, so this one
        ' is 31 July 2055. Writing day first, as in #31/7/2055#, does not compile, and #3/4/2014#
        ' would mean 4 March, not 3 April.
        garrCustomers(3, 1) = #7/31/2055#
        ' Software and service expiry are set independently of each other. Here service ends on 31
        ' March 2014, more than 41 years before the software date in the line above. Nothing in
        ' this routine keeps the two dates in any fixed order or within any distance of each
        ' other.
        garrCustomers(4, 1) = #3/31/2014#
        ' Field 5 holds a Boolean, not a string. It is True in only ten of rows 1 to 71, but in
        ' every record from row 73 to row 98.
        garrCustomers(5, 1) = False
        ' Unset factors are written as the Integer literal 0, while set factors use Double
        ' literals such as 1.074 in row 4. The same field therefore gets both kinds of literal
        ' from one row to the next.
        garrCustomers(6, 1) = 0
        garrCustomers(7, 1) = 0
        garrCustomers(8, 1) = 0
        garrCustomers(9, 1) = 0
        ' A record with no address holds an empty string in field 10, never Nothing. Only the
        ' unset rows 99 and 100 leave this field without any value at all.
        garrCustomers(10, 1) = ""

        garrCustomers(0, 2) = "89A1"
        ' Rows 1 and 2 name the same institution under different serials. "Northfield Research"
        ' also labels rows 33 and 52, so this field cannot identify a single record.
        garrCustomers(1, 2) = "Northfield Research"
        ' Software product is an empty string in rows 2 and 3. Every other record holds "UMIS"
        ' (rows 1 to 71) or "IBIS" (rows 72 to 98), so a test against either name fails for these
        ' two rows.
        garrCustomers(2, 2) = ""
        ' Rows 2 and 3 hold 30 June 2005 in both expiry fields. These are the earliest dates
        ' anywhere in the table, and every other Date value falls in 2008 or later.
        garrCustomers(3, 2) = #6/30/2005#
        garrCustomers(4, 2) = #6/30/2005#
        garrCustomers(5, 2) = False
        garrCustomers(6, 2) = 0
        garrCustomers(7, 2) = 0
        garrCustomers(8, 2) = 0
        garrCustomers(9, 2) = 0
        garrCustomers(10, 2) = ""

        garrCustomers(0, 3) = "89A2"
        ' Institution names are free text. This one appears only once, but several others repeat
        ' across different serials, so a lookup by institution can return more than one row.
        garrCustomers(1, 3) = "Brightline Industries"
        garrCustomers(2, 3) = ""
        garrCustomers(3, 3) = #6/30/2005#
        garrCustomers(4, 3) = #6/30/2005#
        garrCustomers(5, 3) = False
        garrCustomers(6, 3) = 0
        garrCustomers(7, 3) = 0
        garrCustomers(8, 3) = 0
        garrCustomers(9, 3) = 0
        garrCustomers(10, 3) = ""

        garrCustomers(0, 4) = "89A3"
        garrCustomers(1, 4) = "Eastbrook College"
        garrCustomers(2, 4) = "UMIS"
        garrCustomers(3, 4) = #6/30/2055#
        garrCustomers(4, 4) = #8/31/2008#
        garrCustomers(5, 4) = False
        ' In this record fields 6 and 7 are equal, and fields 8 and 9 are equal as well. Rows 7,
        ' 11, 14, 15, 21, 34 and 44 share the same pairing. Each value is still its own literal,
        ' so changing one member of a pair leaves the other unchanged.
        garrCustomers(6, 4) = 1.074
        garrCustomers(7, 4) = 1.074
        garrCustomers(8, 4) = 1.131
        garrCustomers(9, 4) = 1.131
        garrCustomers(10, 4) = ""

        garrCustomers(0, 5) = "89A4"
        garrCustomers(1, 5) = "Motorworks Corp"
        garrCustomers(2, 5) = "UMIS"
        garrCustomers(3, 5) = #6/30/2055#
        garrCustomers(4, 5) = #8/31/2008#
        garrCustomers(5, 5) = False
        garrCustomers(6, 5) = 0
        garrCustomers(7, 5) = 0
        garrCustomers(8, 5) = 0
        garrCustomers(9, 5) = 0
        garrCustomers(10, 5) = ""

        ' Serials jump from "89A4" in row 5 to "89A6" here. No row holds "89A5", so a lookup for
        ' that serial finds no record at all.
        garrCustomers(0, 6) = "89A6"
        garrCustomers(1, 6) = "Westhaven University"
        garrCustomers(2, 6) = "UMIS"
        garrCustomers(3, 6) = #6/30/2055#
        garrCustomers(4, 6) = #8/31/2008#
        garrCustomers(5, 6) = False
        garrCustomers(6, 6) = 0
        garrCustomers(7, 6) = 0
        garrCustomers(8, 6) = 0
        garrCustomers(9, 6) = 0
        garrCustomers(10, 6) = ""

        ' Serial "89A6" also appears at row 6, with a different institution and all-zero factors.
        ' Serial numbers are not unique in this table, so which of the two rows a lookup returns
        ' depends on the order in which it searches.
        garrCustomers(0, 7) = "89A6"
        garrCustomers(1, 7) = "Loadmark Systems"
        garrCustomers(2, 7) = "UMIS"
        garrCustomers(3, 7) = #6/30/2055#
        garrCustomers(4, 7) = #6/30/2055#
        garrCustomers(5, 7) = False
        garrCustomers(6, 7) = 1.029
        garrCustomers(7, 7) = 1.029
        garrCustomers(8, 7) = 1.064
        garrCustomers(9, 7) = 1.064
        garrCustomers(10, 7) = ""

        garrCustomers(0, 8) = "91A1"
        garrCustomers(1, 8) = "Lakeside University"
        garrCustomers(2, 8) = "UMIS"
        garrCustomers(3, 8) = #6/30/2055#
        garrCustomers(4, 8) = #6/30/2055#
        garrCustomers(5, 8) = False
        garrCustomers(6, 8) = 1.197
        garrCustomers(7, 8) = 1.179
        garrCustomers(8, 8) = 1.035
        garrCustomers(9, 8) = 1.038
        garrCustomers(10, 8) = ""

        garrCustomers(0, 9) = "91A2"
        garrCustomers(1, 9) = "Datacore Corp"
        garrCustomers(2, 9) = "UMIS"
        garrCustomers(3, 9) = #6/30/2055#
        garrCustomers(4, 9) = #6/30/2013#
        garrCustomers(5, 9) = False
        ' In VB a decimal literal such as 0.9827 is a Double. The factors are typed with three,
        ' four, five or seven decimal places: row 23 uses five and row 60 uses seven. Two factors
        ' that look equal when rounded for display can therefore still differ in their later
        ' digits.
        garrCustomers(6, 9) = 0.9827
        garrCustomers(7, 9) = 0.975
        garrCustomers(8, 9) = 1.006
        garrCustomers(9, 9) = 1.0095
        garrCustomers(10, 9) = ""

        garrCustomers(0, 10) = "91A3"
        garrCustomers(1, 10) = "Westhaven University"
        garrCustomers(2, 10) = "UMIS"
        garrCustomers(3, 10) = #6/30/2055#
        garrCustomers(4, 10) = #6/30/2055#
        garrCustomers(5, 10) = False
        garrCustomers(6, 10) = 0
        garrCustomers(7, 10) = 0
        garrCustomers(8, 10) = 0
        garrCustomers(9, 10) = 0
        garrCustomers(10, 10) = ""

        garrCustomers(0, 11) = "91A4"
        garrCustomers(1, 11) = "Mediaform Corp"
        garrCustomers(2, 11) = "UMIS"
        garrCustomers(3, 11) = #6/30/2055#
        garrCustomers(4, 11) = #6/30/2055#
        garrCustomers(5, 11) = False
        garrCustomers(6, 11) = 1.016
        garrCustomers(7, 11) = 1.016
        garrCustomers(8, 11) = 0.99
        garrCustomers(9, 11) = 0.99
        garrCustomers(10, 11) = ""

        garrCustomers(0, 12) = "91A5"
        garrCustomers(1, 12) = "Testline GmbH"
        garrCustomers(2, 12) = "UMIS"
        garrCustomers(3, 12) = #6/30/2055#
        garrCustomers(4, 12) = #6/30/2055#
        garrCustomers(5, 12) = False
        garrCustomers(6, 12) = 0
        garrCustomers(7, 12) = 0
        garrCustomers(8, 12) = 0
        garrCustomers(9, 12) = 0
        garrCustomers(10, 12) = ""

        garrCustomers(0, 13) = "91A6"
        ' Harbourtown University appears again at row 70 under serial "2K5A4", where its factors
        ' and service date differ from this record's.
        garrCustomers(1, 13) = "Harbourtown University"
        garrCustomers(2, 13) = "UMIS"
        garrCustomers(3, 13) = #6/30/2055#
        garrCustomers(4, 13) = #6/30/2055#
        garrCustomers(5, 13) = False
        garrCustomers(6, 13) = 0.9762
        garrCustomers(7, 13) = 0.9751
        garrCustomers(8, 13) = 1.0314
        garrCustomers(9, 13) = 1.0387
        garrCustomers(10, 13) = ""

        garrCustomers(0, 14) = "93A1"
        garrCustomers(1, 14) = "Capital Plains University"
        garrCustomers(2, 14) = "UMIS"
        garrCustomers(3, 14) = #6/30/2055#
        garrCustomers(4, 14) = #6/30/2055#
        garrCustomers(5, 14) = False
        garrCustomers(6, 14) = 0.9692
        garrCustomers(7, 14) = 0.9692
        garrCustomers(8, 14) = 1.04
        garrCustomers(9, 14) = 1.04
        garrCustomers(10, 14) = ""

        garrCustomers(0, 15) = "93A2"
        garrCustomers(1, 15) = "Riverbend University"
        garrCustomers(2, 15) = "UMIS"
        garrCustomers(3, 15) = #6/30/2055#
        garrCustomers(4, 15) = #3/31/2010#
        garrCustomers(5, 15) = False
        garrCustomers(6, 15) = 1.0007
        garrCustomers(7, 15) = 1.0007
        garrCustomers(8, 15) = 0.9993
        garrCustomers(9, 15) = 0.9993
        garrCustomers(10, 15) = ""

        garrCustomers(0, 16) = "93A3"
        ' Institution text may contain a question mark. Rows 16, 20 and 44 end their names with
        ' "?", and rows 45 and 49 hold "?" alone. These are ordinary characters, so they match
        ' only an identical string.
        garrCustomers(1, 16) = "Gaugeworks?"
        garrCustomers(2, 16) = "UMIS"
        garrCustomers(3, 16) = #6/30/2055#
        garrCustomers(4, 16) = #6/30/2055#
        garrCustomers(5, 16) = False
        garrCustomers(6, 16) = 0
        garrCustomers(7, 16) = 0
        garrCustomers(8, 16) = 0
        garrCustomers(9, 16) = 0
        garrCustomers(10, 16) = ""

        garrCustomers(0, 17) = "93A4"
        ' "Northfield Research Annex" is a different string from the "Northfield Research" of rows
        ' 1, 2, 33 and 52. An exact comparison keeps them apart, but a prefix or contains test
        ' would match this row as well.
        garrCustomers(1, 17) = "Northfield Research Annex"
        garrCustomers(2, 17) = "UMIS"
        garrCustomers(3, 17) = #6/30/2055#
        garrCustomers(4, 17) = #4/30/2012#
        garrCustomers(5, 17) = False
        garrCustomers(6, 17) = 0.873
        ' 0.856 is the smallest nonzero factor in the table, and 1.273 at row 80 is the largest.
        ' Every nonzero factor therefore lies between those two values.
        garrCustomers(7, 17) = 0.856
        garrCustomers(8, 17) = 1.097
        ' Field 9 is 0 while fields 6 to 8 are nonzero. This is the only record that mixes zero
        ' and nonzero factors; every other record has either all four at 0 or all four nonzero.
        garrCustomers(9, 17) = 0
        garrCustomers(10, 17) = ""

        garrCustomers(0, 18) = "93A5"
        garrCustomers(1, 18) = "Rhinegate Institute"
        garrCustomers(2, 18) = "UMIS"
        garrCustomers(3, 18) = #6/30/2055#
        garrCustomers(4, 18) = #4/30/2012#
        garrCustomers(5, 18) = False
        ' Field 9 here, 1.21, is higher than field 8, 1.121, and field 7 is the lowest of the
        ' four. The factors of a record keep no fixed order relative to one another.
        garrCustomers(6, 18) = 1.156
        garrCustomers(7, 18) = 1.0799
        garrCustomers(8, 18) = 1.121
        garrCustomers(9, 18) = 1.21
        garrCustomers(10, 18) = ""

        garrCustomers(0, 19) = "93A6"
        garrCustomers(1, 19) = "Pinecrest Institute"
        garrCustomers(2, 19) = "UMIS"
        garrCustomers(3, 19) = #6/30/2055#
        garrCustomers(4, 19) = #6/30/2055#
        garrCustomers(5, 19) = False
        garrCustomers(6, 19) = 0
        garrCustomers(7, 19) = 0
        garrCustomers(8, 19) = 0
        garrCustomers(9, 19) = 0
        garrCustomers(10, 19) = ""

        ' Serial "91A1" repeats row 8. That row has nonzero correction factors, while this one has
        ' zeros in all four, so the search order decides which set applies.
        garrCustomers(0, 20) = "91A1"
        garrCustomers(1, 20) = "Hillcrest State?"
        garrCustomers(2, 20) = "UMIS"
        garrCustomers(3, 20) = #6/30/2055#
        garrCustomers(4, 20) = #6/30/2055#
        garrCustomers(5, 20) = False
        garrCustomers(6, 20) = 0
        garrCustomers(7, 20) = 0
        garrCustomers(8, 20) = 0
        garrCustomers(9, 20) = 0
        garrCustomers(10, 20) = ""

        ' The 94 group starts at "94A2", and no row holds "94A1".
        garrCustomers(0, 21) = "94A2"
        garrCustomers(1, 21) = "Seaside University"
        garrCustomers(2, 21) = "UMIS"
        garrCustomers(3, 21) = #6/30/2055#
        garrCustomers(4, 21) = #6/30/2055#
        garrCustomers(5, 21) = False
        garrCustomers(6, 21) = 1.0017
        garrCustomers(7, 21) = 1.0017
        garrCustomers(8, 21) = 1.145
        garrCustomers(9, 21) = 1.145
        garrCustomers(10, 21) = ""

        garrCustomers(0, 22) = "94A3"
        garrCustomers(1, 22) = "Harbour City University"
        garrCustomers(2, 22) = "UMIS"
        ' Software expiry here is 31 August 2025, not the 30 June 2055 that 88 of the 98 records
        ' carry in field 3.
        garrCustomers(3, 22) = #8/31/2025#
        garrCustomers(4, 22) = #8/31/2015#
        garrCustomers(5, 22) = False
        garrCustomers(6, 22) = 1.0349
        garrCustomers(7, 22) = 1.0751
        garrCustomers(8, 22) = 1.0239
        garrCustomers(9, 22) = 1.0748
        ' Field 10 can hold several addresses in one string, separated by "; ". Code that uses it
        ' as a single address has to split it first.
        garrCustomers(10, 22) = "contact.one@harbourcity.example; contact.two@harbourcity.example"

        garrCustomers(0, 23) = "94A4"
        garrCustomers(1, 23) = "Chipforge Corp"
        garrCustomers(2, 23) = "UMIS"
        garrCustomers(3, 23) = #6/30/2055#
        garrCustomers(4, 23) = #6/30/2055#
        garrCustomers(5, 23) = False
        garrCustomers(6, 23) = 1.16241
        garrCustomers(7, 23) = 1.18511
        garrCustomers(8, 23) = 1.09036
        garrCustomers(9, 23) = 1.10861
        garrCustomers(10, 23) = ""

        garrCustomers(0, 24) = "94A5"
        garrCustomers(1, 24) = "Central Plains University"
        garrCustomers(2, 24) = "UMIS"
        garrCustomers(3, 24) = #6/30/2055#
        garrCustomers(4, 24) = #6/30/2055#
        garrCustomers(5, 24) = False
        garrCustomers(6, 24) = 0
        garrCustomers(7, 24) = 0
        garrCustomers(8, 24) = 0
        garrCustomers(9, 24) = 0
        garrCustomers(10, 24) = ""

        garrCustomers(0, 25) = "94A6"
        ' Rows 24, 25 and 43 all name Central Plains University. Rows 24 and 25 match in every
        ' field except the serial, with all-zero factors and no address. Row 43 has its own
        ' factors, a True flag and an address.
        garrCustomers(1, 25) = "Central Plains University"
        garrCustomers(2, 25) = "UMIS"
        garrCustomers(3, 25) = #6/30/2055#
        garrCustomers(4, 25) = #6/30/2055#
        garrCustomers(5, 25) = False
        garrCustomers(6, 25) = 0
        garrCustomers(7, 25) = 0
        garrCustomers(8, 25) = 0
        garrCustomers(9, 25) = 0
        garrCustomers(10, 25) = ""

        garrCustomers(0, 26) = "95A1"
        garrCustomers(1, 26) = "Glassmere SA"
        garrCustomers(2, 26) = "UMIS"
        garrCustomers(3, 26) = #6/30/2055#
        garrCustomers(4, 26) = #6/30/2055#
        garrCustomers(5, 26) = False
        garrCustomers(6, 26) = 0
        garrCustomers(7, 26) = 0
        garrCustomers(8, 26) = 0
        garrCustomers(9, 26) = 0
        garrCustomers(10, 26) = ""

        garrCustomers(0, 27) = "95A2"
        garrCustomers(1, 27) = "Isotope Research Agency"
        garrCustomers(2, 27) = "UMIS"
        garrCustomers(3, 27) = #6/30/2055#
        ' #9/9/2008# reads the same whichever number is taken as the month, so it is 9 September
        ' 2008 either way.
        garrCustomers(4, 27) = #9/9/2008#
        garrCustomers(5, 27) = False
        garrCustomers(6, 27) = 1.0019
        garrCustomers(7, 27) = 0.9958
        garrCustomers(8, 27) = 0.9998
        garrCustomers(9, 27) = 0.9985
        garrCustomers(10, 27) = ""

        garrCustomers(0, 28) = "95A3"
        garrCustomers(1, 28) = "Kingsgate College"
        garrCustomers(2, 28) = "UMIS"
        garrCustomers(3, 28) = #6/30/2055#
        ' #12/30/2016# is 30 December 2016. Row 66 holds the same service expiry.
        garrCustomers(4, 28) = #12/30/2016#
        garrCustomers(5, 28) = True
        garrCustomers(6, 28) = 1.0976
        garrCustomers(7, 28) = 1.138
        garrCustomers(8, 28) = 1.054
        garrCustomers(9, 28) = 1.108
        ' This field holds a single address. Row 22 holds the first non-empty address in the
        ' table, and every earlier record holds an empty string.
        garrCustomers(10, 28) = "lab.contact@kingsgate.example"

        garrCustomers(0, 29) = "95A4"
        garrCustomers(1, 29) = "Sunvale Technical College"
        garrCustomers(2, 29) = "UMIS"
        garrCustomers(3, 29) = #6/30/2055#
        garrCustomers(4, 29) = #7/31/2010#
        garrCustomers(5, 29) = False
        garrCustomers(6, 29) = 1.0743
        garrCustomers(7, 29) = 1.079
        garrCustomers(8, 29) = 1.1553
        garrCustomers(9, 29) = 1.1598
        garrCustomers(10, 29) = "lab.contact@sunvale.example"

        garrCustomers(0, 30) = "95A5"
        garrCustomers(1, 30) = "NRU"
        garrCustomers(2, 30) = "UMIS"
        garrCustomers(3, 30) = #6/30/2055#
        garrCustomers(4, 30) = #6/30/2055#
        garrCustomers(5, 30) = False
        garrCustomers(6, 30) = 1.003
        garrCustomers(7, 30) = 1.002
        garrCustomers(8, 30) = 1.135
        garrCustomers(9, 30) = 1.123
        garrCustomers(10, 30) = ""

        garrCustomers(0, 31) = "95A6"
        garrCustomers(1, 31) = "Coastal Defence Lab"
        garrCustomers(2, 31) = "UMIS"
        garrCustomers(3, 31) = #6/30/2055#
        ' Month first, so #11/9/2009# is 9 November 2009, not 11 September.
        garrCustomers(4, 31) = #11/9/2009#
        garrCustomers(5, 31) = False
        garrCustomers(6, 31) = 1.0482
        garrCustomers(7, 31) = 1.0395
        garrCustomers(8, 31) = 1.008
        garrCustomers(9, 31) = 1.0055
        garrCustomers(10, 31) = ""

        garrCustomers(0, 32) = "95A7"
        garrCustomers(1, 32) = "Coalport College"
        garrCustomers(2, 32) = "UMIS"
        garrCustomers(3, 32) = #6/30/2055#
        garrCustomers(4, 32) = #4/30/2015#
        garrCustomers(5, 32) = False
        garrCustomers(6, 32) = 1.017
        garrCustomers(7, 32) = 1.0619
        garrCustomers(8, 32) = 1.025
        garrCustomers(9, 32) = 1.061
        garrCustomers(10, 32) = "lab.contact@coalport.example"

        garrCustomers(0, 33) = "95A8"
        garrCustomers(1, 33) = "Northfield Research"
        garrCustomers(2, 33) = "UMIS"
        garrCustomers(3, 33) = #6/30/2055#
        garrCustomers(4, 33) = #6/30/2055#
        garrCustomers(5, 33) = False
        garrCustomers(6, 33) = 0
        garrCustomers(7, 33) = 0
        garrCustomers(8, 33) = 0
        garrCustomers(9, 33) = 0
        garrCustomers(10, 33) = ""

        garrCustomers(0, 34) = "97A3"
        garrCustomers(1, 34) = "Printmark Corp"
        garrCustomers(2, 34) = "UMIS"
        garrCustomers(3, 34) = #6/30/2055#
        ' #4/21/2011# is 21 April 2011. With 21 in the second position, no other reading of this
        ' literal is possible.
        garrCustomers(4, 34) = #4/21/2011#
        garrCustomers(5, 34) = False
        garrCustomers(6, 34) = 0.9631
        garrCustomers(7, 34) = 0.9631
        garrCustomers(8, 34) = 1.0335
        garrCustomers(9, 34) = 1.0335
        garrCustomers(10, 34) = ""

        garrCustomers(0, 35) = "97A4"
        garrCustomers(1, 35) = "Southland Institute"
        garrCustomers(2, 35) = "UMIS"
        ' Neither date here is the common 2055 value. Software ends on 30 June 2035 and service on
        ' 30 November 2026, and the first number in each literal is the month.
        garrCustomers(3, 35) = #6/30/2035#
        garrCustomers(4, 35) = #11/30/2026#
        garrCustomers(5, 35) = False
        garrCustomers(6, 35) = 1.0785
        garrCustomers(7, 35) = 1.076
        garrCustomers(8, 35) = 0.9568
        garrCustomers(9, 35) = 0.965
        garrCustomers(10, 35) = "lab.contact@southland.example"

        garrCustomers(0, 36) = "97A5"
        garrCustomers(1, 36) = "Heavy Works Corp"
        garrCustomers(2, 36) = "UMIS"
        garrCustomers(3, 36) = #6/30/2055#
        garrCustomers(4, 36) = #6/30/2055#
        garrCustomers(5, 36) = False
        garrCustomers(6, 36) = 0
        garrCustomers(7, 36) = 0
        garrCustomers(8, 36) = 0
        garrCustomers(9, 36) = 0
        garrCustomers(10, 36) = ""

        garrCustomers(0, 37) = "97A6"
        garrCustomers(1, 37) = "Saxon Technical Institute"
        garrCustomers(2, 37) = "UMIS"
        garrCustomers(3, 37) = #6/30/2055#
        garrCustomers(4, 37) = #6/11/2008#
        garrCustomers(5, 37) = False
        garrCustomers(6, 37) = 1.08354
        garrCustomers(7, 37) = 1.08085
        garrCustomers(8, 37) = 0.9945
        garrCustomers(9, 37) = 1.0033
        garrCustomers(10, 37) = ""

        garrCustomers(0, 38) = "97A7"
        garrCustomers(1, 38) = "Defence Materials Agency"
        garrCustomers(2, 38) = "UMIS"
        garrCustomers(3, 38) = #6/30/2055#
        garrCustomers(4, 38) = #6/30/2055#
        garrCustomers(5, 38) = False
        garrCustomers(6, 38) = 0
        garrCustomers(7, 38) = 0
        garrCustomers(8, 38) = 0
        garrCustomers(9, 38) = 0
        garrCustomers(10, 38) = ""

        garrCustomers(0, 39) = "97A8"
        garrCustomers(1, 39) = "Greenway Institute"
        garrCustomers(2, 39) = "UMIS"
        garrCustomers(3, 39) = #6/30/2055#
        garrCustomers(4, 39) = #6/30/2055#
        garrCustomers(5, 39) = False
        ' Fields 6 to 9 repeat row 29's factors exactly. The two records are separate values, so
        ' editing one does not change the other.
        garrCustomers(6, 39) = 1.0743
        garrCustomers(7, 39) = 1.079
        garrCustomers(8, 39) = 1.1553
        garrCustomers(9, 39) = 1.1598
        garrCustomers(10, 39) = ""

        garrCustomers(0, 40) = "98A1"
        garrCustomers(1, 40) = "Kiln Research Centre"
        garrCustomers(2, 40) = "UMIS"
        garrCustomers(3, 40) = #6/30/2055#
        garrCustomers(4, 40) = #6/30/2055#
        garrCustomers(5, 40) = False
        garrCustomers(6, 40) = 0
        garrCustomers(7, 40) = 0
        garrCustomers(8, 40) = 0
        garrCustomers(9, 40) = 0
        garrCustomers(10, 40) = ""

        garrCustomers(0, 41) = "98A2"
        garrCustomers(1, 41) = "Bayside Institute"
        garrCustomers(2, 41) = "UMIS"
        garrCustomers(3, 41) = #6/30/2055#
        garrCustomers(4, 41) = #6/30/2055#
        garrCustomers(5, 41) = False
        ' 1 / 1.025 is a constant expression that gives a Double, about 0.97561. It is the
        ' reciprocal of 1.025, not 1.025 itself, so it sits below 1 while the other three factors
        ' of this record sit above 1.
        garrCustomers(6, 41) = 1 / 1.025
        garrCustomers(7, 41) = 1.05
        garrCustomers(8, 41) = 1.0265
        garrCustomers(9, 41) = 1.0271
        garrCustomers(10, 41) = ""

        ' Serials differ in length. Some have four characters, such as "89A0"; some have five,
        ' such as "ASI01" and "26F01"; and "26F10B" and "26F10C" have six. Code that cuts a serial
        ' at fixed positions, or pads it to one width, will not line up across every record.
        garrCustomers(0, 42) = "ASI01"
        garrCustomers(1, 42) = "Straits Materials Institute"
        garrCustomers(2, 42) = "UMIS"
        ' This software expiry, 31 December 2013, is earlier than every other field 3 date except
        ' the 2005 dates in rows 2 and 3. Its service expiry, 31 March 2011, is earlier still.
        garrCustomers(3, 42) = #12/31/2013#
        garrCustomers(4, 42) = #3/31/2011#
        garrCustomers(5, 42) = False
        garrCustomers(6, 42) = 1.069
        garrCustomers(7, 42) = 1.067
        garrCustomers(8, 42) = 1.0183
        garrCustomers(9, 42) = 1.023
        garrCustomers(10, 42) = ""

        garrCustomers(0, 43) = "ASI02"
        garrCustomers(1, 43) = "Central Plains University"
        garrCustomers(2, 43) = "UMIS"
        garrCustomers(3, 43) = #6/30/2055#
        garrCustomers(4, 43) = #6/30/2015#
        garrCustomers(5, 43) = True
        garrCustomers(6, 43) = 1.0007
        garrCustomers(7, 43) = 1.0009
        garrCustomers(8, 43) = 1.0345
        garrCustomers(9, 43) = 1.0158
        garrCustomers(10, 43) = "lab.contact@centralplains.example"

        garrCustomers(0, 44) = "ASI03"
        garrCustomers(1, 44) = "Atomic Energy Lab?"
        garrCustomers(2, 44) = "UMIS"
        garrCustomers(3, 44) = #6/30/2055#
        garrCustomers(4, 44) = #6/30/2055#
        garrCustomers(5, 44) = False
        ' All four factors here are 1.0, not the 0 used by the many records whose factors are all
        ' zero. A test for an all-zero record will not match this one, even though 1.0 applied as
        ' a factor leaves a value unchanged.
        garrCustomers(6, 44) = 1.0
        garrCustomers(7, 44) = 1.0
        garrCustomers(8, 44) = 1.0
        garrCustomers(9, 44) = 1.0
        garrCustomers(10, 44) = ""

        garrCustomers(0, 45) = "ASI04"
        ' Rows 45 and 49 both hold "?" as the institution but carry different serials, "ASI04" and
        ' "2KB4". A search by institution for "?" therefore returns two records.
        garrCustomers(1, 45) = "?"
        garrCustomers(2, 45) = "UMIS"
        garrCustomers(3, 45) = #6/30/2055#
        garrCustomers(4, 45) = #6/30/2055#
        garrCustomers(5, 45) = False
        garrCustomers(6, 45) = 0
        garrCustomers(7, 45) = 0
        garrCustomers(8, 45) = 0
        garrCustomers(9, 45) = 0
        garrCustomers(10, 45) = ""

        garrCustomers(0, 46) = "2K0A"
        garrCustomers(1, 46) = "Danube Polytechnic"
        garrCustomers(2, 46) = "UMIS"
        garrCustomers(3, 46) = #6/30/2055#
        garrCustomers(4, 46) = #6/18/2015#
        ' This record has its support flag set, yet all four factors are 0. The flag and the
        ' factors are set independently, and the same pairing of True with all-zero factors
        ' appears in rows 87, 88, 90 to 95 and 98.
        garrCustomers(5, 46) = True
        garrCustomers(6, 46) = 0
        garrCustomers(7, 46) = 0
        garrCustomers(8, 46) = 0
        garrCustomers(9, 46) = 0
        garrCustomers(10, 46) = "lab.contact@danubepoly.example"

        garrCustomers(0, 47) = "2KB2"
        garrCustomers(1, 47) = "Island Research Council"
        garrCustomers(2, 47) = "UMIS"
        ' Month first, so #1/10/2025# is 10 January 2025, and #1/10/2015# on the next line is 10
        ' January 2015.
        garrCustomers(3, 47) = #1/10/2025#
        garrCustomers(4, 47) = #1/10/2015#
        garrCustomers(5, 47) = False
        garrCustomers(6, 47) = 1.0086
        garrCustomers(7, 47) = 1.0066
        garrCustomers(8, 47) = 1.0289
        garrCustomers(9, 47) = 1.0275
        garrCustomers(10, 47) = "sales.contact@agent-east.example"

        garrCustomers(0, 48) = "2KB3"
        garrCustomers(1, 48) = "Mountview Corp"
        garrCustomers(2, 48) = "UMIS"
        garrCustomers(3, 48) = #6/30/2055#
        garrCustomers(4, 48) = #6/30/2055#
        garrCustomers(5, 48) = False
        garrCustomers(6, 48) = 1.164
        garrCustomers(7, 48) = 1.1529
        garrCustomers(8, 48) = 1.0083
        garrCustomers(9, 48) = 1.0244
        garrCustomers(10, 48) = ""

        garrCustomers(0, 49) = "2KB4"
        garrCustomers(1, 49) = "?"
        garrCustomers(2, 49) = "UMIS"
        garrCustomers(3, 49) = #6/30/2055#
        garrCustomers(4, 49) = #6/30/2055#
        garrCustomers(5, 49) = False
        garrCustomers(6, 49) = 0
        garrCustomers(7, 49) = 0
        garrCustomers(8, 49) = 0
        garrCustomers(9, 49) = 0
        garrCustomers(10, 49) = ""

        ' Nearby serials such as "2K0B5", "2K0B6", "2KB4" and "2K0B4" differ by a single character
        ' or its position. A lookup must compare the whole serial; a shared prefix such as "2K"
        ' picks out many records.
        garrCustomers(0, 50) = "2K0B5"
        garrCustomers(1, 50) = "Diskarm Corp"
        garrCustomers(2, 50) = "UMIS"
        garrCustomers(3, 50) = #6/30/2055#
        ' Rows 50 and 51 share this service expiry, 22 June 2011, and have neighbouring serials,
        ' but all four of their factors differ.
        garrCustomers(4, 50) = #6/22/2011#
        garrCustomers(5, 50) = False
        garrCustomers(6, 50) = 0.9848
        garrCustomers(7, 50) = 0.9805
        garrCustomers(8, 50) = 1.015
        garrCustomers(9, 50) = 1.02
        garrCustomers(10, 50) = ""

        garrCustomers(0, 51) = "2K0B6"
        garrCustomers(1, 51) = "Garden City Tech"
        garrCustomers(2, 51) = "UMIS"
        garrCustomers(3, 51) = #6/30/2055#
        garrCustomers(4, 51) = #6/22/2011#
        garrCustomers(5, 51) = False
        garrCustomers(6, 51) = 0.974
        garrCustomers(7, 51) = 0.9735
        garrCustomers(8, 51) = 1.019
        garrCustomers(9, 51) = 1.0183
        garrCustomers(10, 51) = ""

        garrCustomers(0, 52) = "2K05A"
        garrCustomers(1, 52) = "Northfield Research"
        garrCustomers(2, 52) = "UMIS"
        garrCustomers(3, 52) = #6/30/2055#
        garrCustomers(4, 52) = #6/30/2055#
        garrCustomers(5, 52) = False
        garrCustomers(6, 52) = 0
        garrCustomers(7, 52) = 0
        garrCustomers(8, 52) = 0
        garrCustomers(9, 52) = 0
        garrCustomers(10, 52) = ""

        ' Records are not kept in serial order: "2K0B4" comes after "2K05A" and after "2K0B6". A
        ' search that assumes sorted serials would miss entries.
        garrCustomers(0, 53) = "2K0B4"
        ' Harbour City University also holds row 22. The two records differ in serial, both dates,
        ' support flag, every factor and address, so the institution name alone does not decide
        ' which record applies.
        garrCustomers(1, 53) = "Harbour City University"
        garrCustomers(2, 53) = "UMIS"
        garrCustomers(3, 53) = #6/30/2055#
        ' Month first, so #4/3/2010# is 3 April 2010.
        garrCustomers(4, 53) = #4/3/2010#
        garrCustomers(5, 53) = True
        garrCustomers(6, 53) = 1.005
        garrCustomers(7, 53) = 1.0021
        ' .994 with no leading zero is a valid VB Double literal, equal to 0.994.
        garrCustomers(8, 53) = .994
        garrCustomers(9, 53) = 1.0007
        garrCustomers(10, 53) = ""

        garrCustomers(0, 54) = "2K2A"
        garrCustomers(1, 54) = "Capital East University"
        garrCustomers(2, 54) = "UMIS"
        garrCustomers(3, 54) = #6/30/2055#
        garrCustomers(4, 54) = #6/30/2055#
        garrCustomers(5, 54) = False
        ' Fields 2 to 9 match row 30 exactly, factors included; only the serial and institution
        ' differ.
        garrCustomers(6, 54) = 1.003
        garrCustomers(7, 54) = 1.002
        garrCustomers(8, 54) = 1.135
        garrCustomers(9, 54) = 1.123
        garrCustomers(10, 54) = ""

        garrCustomers(0, 55) = "2K2C1"
        garrCustomers(1, 55) = "Coastline University"
        garrCustomers(2, 55) = "UMIS"
        garrCustomers(3, 55) = #6/30/2055#
        garrCustomers(4, 55) = #1/31/2017#
        garrCustomers(5, 55) = True
        garrCustomers(6, 55) = 1.064
        garrCustomers(7, 55) = 1.0602
        garrCustomers(8, 55) = 1.037
        garrCustomers(9, 55) = 1.039
        garrCustomers(10, 55) = "lab.contact@coastline.example"

        garrCustomers(0, 56) = "2K2C2"
        garrCustomers(1, 56) = "Bayview University"
        garrCustomers(2, 56) = "UMIS"
        garrCustomers(3, 56) = #6/30/2055#
        garrCustomers(4, 56) = #6/21/2015#
        garrCustomers(5, 56) = False
        garrCustomers(6, 56) = 0.993
        garrCustomers(7, 56) = 0.9924
        garrCustomers(8, 56) = 1.0754
        garrCustomers(9, 56) = 1.07
        garrCustomers(10, 56) = "lab.contact@bayview.example"

        garrCustomers(0, 57) = "2K2C3"
        garrCustomers(1, 57) = "Highland Defence Institute"
        garrCustomers(2, 57) = "UMIS"
        garrCustomers(3, 57) = #6/30/2055#
        garrCustomers(4, 57) = #6/30/2055#
        garrCustomers(5, 57) = False
        ' 1.025 here is the very number whose reciprocal row 41 stores in its field 6. This record
        ' holds 1.025 itself.
        garrCustomers(6, 57) = 1.025
        garrCustomers(7, 57) = 1.026
        garrCustomers(8, 57) = 1.0587
        garrCustomers(9, 57) = 1.063
        garrCustomers(10, 57) = ""

        garrCustomers(0, 58) = "2K2C4"
        garrCustomers(1, 58) = "Hilltop University"
        garrCustomers(2, 58) = "UMIS"
        garrCustomers(3, 58) = #6/30/2055#
        garrCustomers(4, 58) = #1/31/2013#
        garrCustomers(5, 58) = False
        garrCustomers(6, 58) = 0.979
        garrCustomers(7, 58) = 0.978
        garrCustomers(8, 58) = 1.0478
        garrCustomers(9, 58) = 1.0506
        garrCustomers(10, 58) = "lab.contact@hilltop.example"

        garrCustomers(0, 59) = "2K2C5"
        garrCustomers(1, 59) = "Polymer Works"
        garrCustomers(2, 59) = "UMIS"
        garrCustomers(3, 59) = #12/31/2019#
        garrCustomers(4, 59) = #11/13/2016#
        garrCustomers(5, 59) = True
        garrCustomers(6, 59) = 0.9977
        garrCustomers(7, 59) = 0.9974
        garrCustomers(8, 59) = 1.0352
        garrCustomers(9, 59) = 1.0421
        garrCustomers(10, 59) = "lab.contact@polymerworks.example"

        garrCustomers(0, 60) = "2K3A"
        garrCustomers(1, 60) = "Southgate University"
        garrCustomers(2, 60) = "UMIS"
        garrCustomers(3, 60) = #6/30/2055#
        garrCustomers(4, 60) = #6/30/2055#
        garrCustomers(5, 60) = False
        ' These two factors carry seven decimal places, the most of any record in the table.
        garrCustomers(6, 60) = 0.9874593
        garrCustomers(7, 60) = 0.9842519
        garrCustomers(8, 60) = 1.00557
        garrCustomers(9, 60) = 1.0163
        garrCustomers(10, 60) = ""

        garrCustomers(0, 61) = "2K4A0"
        garrCustomers(1, 61) = "Mesa National Lab"
        garrCustomers(2, 61) = "UMIS"
        garrCustomers(3, 61) = #6/30/2055#
        garrCustomers(4, 61) = #6/30/2055#
        garrCustomers(5, 61) = False
        garrCustomers(6, 61) = 1.0197
        garrCustomers(7, 61) = 1.0177
        garrCustomers(8, 61) = 0.962
        garrCustomers(9, 61) = 0.9599
        garrCustomers(10, 61) = ""

        garrCustomers(0, 62) = "2K4A1"
        garrCustomers(1, 62) = "Middle Valley University"
        garrCustomers(2, 62) = "UMIS"
        garrCustomers(3, 62) = #6/30/2055#
        garrCustomers(4, 62) = #6/30/2055#
        garrCustomers(5, 62) = False
        garrCustomers(6, 62) = 0.981
        garrCustomers(7, 62) = 0.9806
        garrCustomers(8, 62) = 1.0524
        garrCustomers(9, 62) = 1.0536
        garrCustomers(10, 62) = ""

        garrCustomers(0, 63) = "2K4A2"
        garrCustomers(1, 63) = "Cloudview University"
        garrCustomers(2, 63) = "UMIS"
        garrCustomers(3, 63) = #6/30/2055#
        garrCustomers(4, 63) = #6/30/2055#
        garrCustomers(5, 63) = False
        ' Fields 6 to 9 repeat row 62's factors exactly.
        garrCustomers(6, 63) = 0.981
        garrCustomers(7, 63) = 0.9806
        garrCustomers(8, 63) = 1.0524
        garrCustomers(9, 63) = 1.0536
        garrCustomers(10, 63) = ""

        garrCustomers(0, 64) = "2K4A3"
        garrCustomers(1, 64) = "Alpine Mining University"
        garrCustomers(2, 64) = "UMIS"
        garrCustomers(3, 64) = #6/30/2055#
        garrCustomers(4, 64) = #1/31/2013#
        garrCustomers(5, 64) = True
        garrCustomers(6, 64) = 1.0651
        garrCustomers(7, 64) = 1.062
        garrCustomers(8, 64) = 0.9975
        garrCustomers(9, 64) = 0.9977
        garrCustomers(10, 64) = "lab.contact@alpinemining.example"

        garrCustomers(0, 65) = "2K4A4"
        garrCustomers(1, 65) = "Southern Fjord University"
        garrCustomers(2, 65) = "UMIS"
        garrCustomers(3, 65) = #6/30/2055#
        garrCustomers(4, 65) = #7/16/2014#
        garrCustomers(5, 65) = False
        garrCustomers(6, 65) = 1.0431
        garrCustomers(7, 65) = 1.0423
        ' This factor is the Integer literal 1, while the other three factors of the record are
        ' Double literals. Its value is 1.0 all the same.
        garrCustomers(8, 65) = 1
        garrCustomers(9, 65) = 1.004
        garrCustomers(10, 65) = "lab.contact@southernfjord.example"

        garrCustomers(0, 66) = "2K4A5"
        garrCustomers(1, 66) = "Riverbank University"
        garrCustomers(2, 66) = "UMIS"
        garrCustomers(3, 66) = #6/30/2055#
        garrCustomers(4, 66) = #12/30/2016#
        garrCustomers(5, 66) = True
        garrCustomers(6, 66) = 1.056
        garrCustomers(7, 66) = 1.063
        garrCustomers(8, 66) = 1.049
        garrCustomers(9, 66) = 1.05
        garrCustomers(10, 66) = "agent.one@agent-south.example"

        garrCustomers(0, 67) = "2K5A1"
        garrCustomers(1, 67) = "Monsoon Research Lab"
        garrCustomers(2, 67) = "UMIS"
        garrCustomers(3, 67) = #6/30/2055#
        garrCustomers(4, 67) = #9/30/2008#
        garrCustomers(5, 67) = False
        garrCustomers(6, 67) = 1.063
        garrCustomers(7, 67) = 1.03
        garrCustomers(8, 67) = 1.003
        garrCustomers(9, 67) = 0.996
        garrCustomers(10, 67) = "researcher.one@mail.example"

        garrCustomers(0, 68) = "2K5A2"
        garrCustomers(1, 68) = "Lakeland University"
        garrCustomers(2, 68) = "UMIS"
        garrCustomers(3, 68) = #6/30/2055#
        garrCustomers(4, 68) = #6/30/2017#
        garrCustomers(5, 68) = True
        garrCustomers(6, 68) = 1.026
        garrCustomers(7, 68) = 1.0165
        garrCustomers(8, 68) = 0.998
        garrCustomers(9, 68) = 1.005
        garrCustomers(10, 68) = "lab.contact@lakeland.example"

        garrCustomers(0, 69) = "2K5A3"
        garrCustomers(1, 69) = "Mediterra University"
        garrCustomers(2, 69) = "UMIS"
        garrCustomers(3, 69) = #6/30/2055#
        garrCustomers(4, 69) = #1/31/2013#
        garrCustomers(5, 69) = False
        garrCustomers(6, 69) = 1.0575
        garrCustomers(7, 69) = 1.053
        garrCustomers(8, 69) = 1.0065
        garrCustomers(9, 69) = 1.009
        garrCustomers(10, 69) = "researcher.two@mail.example"

        garrCustomers(0, 70) = "2K5A4"
        garrCustomers(1, 70) = "Harbourtown University"
        garrCustomers(2, 70) = "UMIS"
        garrCustomers(3, 70) = #6/30/2055#
        garrCustomers(4, 70) = #8/31/2011#
        garrCustomers(5, 70) = False
        garrCustomers(6, 70) = 1.063
        garrCustomers(7, 70) = 1.042
        garrCustomers(8, 70) = 1.022
        garrCustomers(9, 70) = 1.017
        garrCustomers(10, 70) = ""

        ' Row 71 is the last UMIS record. From the next row onward the product is IBIS through row
        ' 98.
        garrCustomers(0, 71) = "2K5A6"
        garrCustomers(1, 71) = "SLI"
        garrCustomers(2, 71) = "UMIS"
        garrCustomers(3, 71) = #6/30/2055#
        garrCustomers(4, 71) = #11/30/2018#
        garrCustomers(5, 71) = True
        garrCustomers(6, 71) = 1.0626
        garrCustomers(7, 71) = 1.0565
        garrCustomers(8, 71) = 1.0133
        garrCustomers(9, 71) = 1.0044
        garrCustomers(10, 71) = ""

        garrCustomers(0, 72) = "26F01"
        garrCustomers(1, 72) = "Solarcell Corp"
        ' Counting field 2 over rows 1 to 98 gives 69 UMIS records (rows 1 and 4 to 71), 27 IBIS
        ' records (rows 72 to 98) and two empty strings (rows 2 and 3).
        garrCustomers(2, 72) = "IBIS"
        ' Both date fields in this record hold empty strings rather than Date values, and it is
        ' the only record that does. Code that reads fields 3 and 4 as dates has to allow for this
        ' row, because converting "" with CDate throws InvalidCastException.
        garrCustomers(3, 72) = ""
        garrCustomers(4, 72) = ""
        ' Row 72 is the only IBIS record whose support flag is False.
        garrCustomers(5, 72) = False
        garrCustomers(6, 72) = 0
        garrCustomers(7, 72) = 0
        garrCustomers(8, 72) = 0
        garrCustomers(9, 72) = 0
        garrCustomers(10, 72) = ""

        garrCustomers(0, 73) = "26F02"
        garrCustomers(1, 73) = "Altiplano Research Centre"
        garrCustomers(2, 73) = "IBIS"
        garrCustomers(3, 73) = #6/30/2055#
        garrCustomers(4, 73) = #6/30/2017#
        garrCustomers(5, 73) = True
        garrCustomers(6, 73) = 1.109
        garrCustomers(7, 73) = 1.076
        garrCustomers(8, 73) = 1.021
        garrCustomers(9, 73) = 0.9998
        garrCustomers(10, 73) = "researcher.three@mail.example"

        garrCustomers(0, 74) = "26F03"
        garrCustomers(1, 74) = "Calibration Institute"
        garrCustomers(2, 74) = "IBIS"
        garrCustomers(3, 74) = #6/30/2055#
        garrCustomers(4, 74) = #8/31/2010#
        garrCustomers(5, 74) = True
        garrCustomers(6, 74) = 1.092
        garrCustomers(7, 74) = 1.02
        garrCustomers(8, 74) = 0.9789
        garrCustomers(9, 74) = 0.98
        garrCustomers(10, 74) = "researcher.four@mail.example"

        garrCustomers(0, 75) = "26F04"
        garrCustomers(1, 75) = "Highland National College"
        garrCustomers(2, 75) = "IBIS"
        garrCustomers(3, 75) = #6/30/2055#
        garrCustomers(4, 75) = #5/31/2013#
        garrCustomers(5, 75) = True
        garrCustomers(6, 75) = 1.199
        garrCustomers(7, 75) = 1.155
        garrCustomers(8, 75) = 1.002
        garrCustomers(9, 75) = 0.9476
        garrCustomers(10, 75) = "lab.contact@highlandnational.example"

        garrCustomers(0, 76) = "26F05"
        garrCustomers(1, 76) = "Andean Pacific University"
        garrCustomers(2, 76) = "IBIS"
        garrCustomers(3, 76) = #6/30/2055#
        garrCustomers(4, 76) = #6/30/2055#
        garrCustomers(5, 76) = True
        garrCustomers(6, 76) = 1.0863
        garrCustomers(7, 76) = 1.0246
        garrCustomers(8, 76) = 1.067
        garrCustomers(9, 76) = 1.0246
        garrCustomers(10, 76) = "researcher.five@mail.example"

        garrCustomers(0, 77) = "26F06"
        garrCustomers(1, 77) = "Aegean Coast University"
        garrCustomers(2, 77) = "IBIS"
        garrCustomers(3, 77) = #6/30/2055#
        garrCustomers(4, 77) = #1/31/2013#
        garrCustomers(5, 77) = True
        garrCustomers(6, 77) = 1.0945
        garrCustomers(7, 77) = 1.067
        garrCustomers(8, 77) = 0.985
        garrCustomers(9, 77) = 0.9652
        garrCustomers(10, 77) = "lab.contact@aegeancoast.example"

        garrCustomers(0, 78) = "26F07"
        garrCustomers(1, 78) = "Westcoast University"
        garrCustomers(2, 78) = "IBIS"
        garrCustomers(3, 78) = #6/30/2055#
        ' #3/3/2017# is 3 March 2017. Day and month are the same number here, so the literal reads
        ' alike in either order.
        garrCustomers(4, 78) = #3/3/2017#
        garrCustomers(5, 78) = True
        ' Field 6, 1.1999, is above 1, while field 7, 0.9639, is below it. The gap of 0.236
        ' between them is the widest between fields 6 and 7 in any record.
        garrCustomers(6, 78) = 1.1999
        garrCustomers(7, 78) = 0.9639
        garrCustomers(8, 78) = 0.984
        garrCustomers(9, 78) = 0.9527
        garrCustomers(10, 78) = "lab.contact@westcoast.example"

        garrCustomers(0, 79) = "26F08"
        garrCustomers(1, 79) = "Bosphorus Tech"
        garrCustomers(2, 79) = "IBIS"
        garrCustomers(3, 79) = #6/30/2055#
        garrCustomers(4, 79) = #3/31/2017#
        garrCustomers(5, 79) = True
        ' Fields 6 to 9 repeat row 77's factors exactly, and so do both expiry fields' pattern of
        ' software and service dates differing.
        garrCustomers(6, 79) = 1.0945
        garrCustomers(7, 79) = 1.067
        garrCustomers(8, 79) = 0.985
        garrCustomers(9, 79) = 0.9652
        garrCustomers(10, 79) = "lab.contact@commission.example"

        garrCustomers(0, 80) = "26F09"
        garrCustomers(1, 80) = "Savanna Engineering Institute"
        garrCustomers(2, 80) = "IBIS"
        garrCustomers(3, 80) = #6/30/2055#
        garrCustomers(4, 80) = #6/30/2013#
        garrCustomers(5, 80) = True
        ' Fields 6 and 7 here, 1.273 and 1.233, are both above 1.2, as are those of row 81. In
        ' both records fields 8 and 9 stay within 0.03 of 1.
        garrCustomers(6, 80) = 1.273
        garrCustomers(7, 80) = 1.233
        garrCustomers(8, 80) = 0.998
        garrCustomers(9, 80) = 1.003
        garrCustomers(10, 80) = "sales.contact@agent-west.example"

        ' These serials carry a letter suffix, "26F10B" here and "26F10C" in the next record. No
        ' row holds plain "26F10", so a lookup for that string finds nothing rather than either of
        ' these two.
        garrCustomers(0, 81) = "26F10B"
        garrCustomers(1, 81) = "Cordillera National College"
        garrCustomers(2, 81) = "IBIS"
        garrCustomers(3, 81) = #6/30/2055#
        garrCustomers(4, 81) = #6/30/2014#
        garrCustomers(5, 81) = True
        garrCustomers(6, 81) = 1.248
        garrCustomers(7, 81) = 1.23
        garrCustomers(8, 81) = 0.98
        garrCustomers(9, 81) = 0.972
        garrCustomers(10, 81) = "lab.contact@cordillera.example"

        garrCustomers(0, 82) = "26F10C"
        ' Rows 81 and 82 share the institution and the same address string, but each of their four
        ' factors differs. Only the serial tells the two records apart.
        garrCustomers(1, 82) = "Cordillera National College"
        garrCustomers(2, 82) = "IBIS"
        garrCustomers(3, 82) = #6/30/2055#
        garrCustomers(4, 82) = #6/30/2014#
        garrCustomers(5, 82) = True
        garrCustomers(6, 82) = 1.173
        garrCustomers(7, 82) = 1.14
        garrCustomers(8, 82) = 1.08
        garrCustomers(9, 82) = 1.08
        garrCustomers(10, 82) = "lab.contact@cordillera.example"

        garrCustomers(0, 83) = "26F11"
        ' Bosphorus Tech also holds row 79. The two records differ in serial, service date,
        ' factors and address.
        garrCustomers(1, 83) = "Bosphorus Tech"
        garrCustomers(2, 83) = "IBIS"
        garrCustomers(3, 83) = #6/30/2055#
        garrCustomers(4, 83) = #9/30/2015#
        garrCustomers(5, 83) = True
        garrCustomers(6, 83) = 1.0628
        garrCustomers(7, 83) = 1.029
        garrCustomers(8, 83) = 1.011
        garrCustomers(9, 83) = 1.0137
        garrCustomers(10, 83) = "researcher.six@mail.example"

        garrCustomers(0, 84) = "26F12"
        garrCustomers(1, 84) = "Festival City Institute"
        garrCustomers(2, 84) = "IBIS"
        garrCustomers(3, 84) = #6/30/2055#
        garrCustomers(4, 84) = #9/1/2016#
        garrCustomers(5, 84) = True
        garrCustomers(6, 84) = 1.223
        garrCustomers(7, 84) = 1.179
        garrCustomers(8, 84) = 0.9951
        garrCustomers(9, 84) = 0.9987
        garrCustomers(10, 84) = "lab.contact@festivalcity.example"

        garrCustomers(0, 85) = "26F13"
        garrCustomers(1, 85) = "Northreach Institute"
        garrCustomers(2, 85) = "IBIS"
        garrCustomers(3, 85) = #6/30/2055#
        garrCustomers(4, 85) = #12/31/2013#
        garrCustomers(5, 85) = True
        garrCustomers(6, 85) = 1.1094
        garrCustomers(7, 85) = 1.1041
        garrCustomers(8, 85) = 1.016
        garrCustomers(9, 85) = 0.9778
        garrCustomers(10, 85) = "lab.contact@northreach.example"

        garrCustomers(0, 86) = "26F14"
        garrCustomers(1, 86) = "Plateau University"
        garrCustomers(2, 86) = "IBIS"
        garrCustomers(3, 86) = #6/30/2055#
        garrCustomers(4, 86) = #9/20/2014#
        garrCustomers(5, 86) = True
        garrCustomers(6, 86) = 1.047
        garrCustomers(7, 86) = 1.007
        garrCustomers(8, 86) = 0.983
        garrCustomers(9, 86) = 0.982
        garrCustomers(10, 86) = "agent.two@agent-south.example"

        garrCustomers(0, 87) = "26F15"
        garrCustomers(1, 87) = "Wafertest Ltd"
        garrCustomers(2, 87) = "IBIS"
        garrCustomers(3, 87) = #6/30/2055#
        garrCustomers(4, 87) = #6/30/2055#
        garrCustomers(5, 87) = True
        garrCustomers(6, 87) = 0
        garrCustomers(7, 87) = 0
        garrCustomers(8, 87) = 0
        garrCustomers(9, 87) = 0
        garrCustomers(10, 87) = ""

        garrCustomers(0, 88) = "26F16"
        garrCustomers(1, 88) = "Atomic Research Centre East"
        garrCustomers(2, 88) = "IBIS"
        ' Both dates fall in late December 2055 rather than on 30 June: software on 30 December
        ' and service on 31 December. Among records whose expiry fields hold Date values, this is
        ' the only one where service ends after software.
        garrCustomers(3, 88) = #12/30/2055#
        garrCustomers(4, 88) = #12/31/2055#
        garrCustomers(5, 88) = True
        garrCustomers(6, 88) = 0
        garrCustomers(7, 88) = 0
        garrCustomers(8, 88) = 0
        garrCustomers(9, 88) = 0
        garrCustomers(10, 88) = ""

        garrCustomers(0, 89) = "26F17"
        garrCustomers(1, 89) = "Instituto Meridiano"
        garrCustomers(2, 89) = "IBIS"
        garrCustomers(3, 89) = #6/30/2055#
        garrCustomers(4, 89) = #8/31/2016#
        garrCustomers(5, 89) = True
        garrCustomers(6, 89) = 1.1702
        garrCustomers(7, 89) = 1.1322
        garrCustomers(8, 89) = 1.069
        garrCustomers(9, 89) = 1.073
        garrCustomers(10, 89) = "lab.contact@meridiano.example"

        garrCustomers(0, 90) = "26F18"
        garrCustomers(1, 90) = "Benchline Labs"
        garrCustomers(2, 90) = "IBIS"
        garrCustomers(3, 90) = #6/30/2055#
        garrCustomers(4, 90) = #6/30/2055#
        garrCustomers(5, 90) = True
        garrCustomers(6, 90) = 0
        garrCustomers(7, 90) = 0
        garrCustomers(8, 90) = 0
        garrCustomers(9, 90) = 0
        garrCustomers(10, 90) = ""

        ' This row repeats row 90 field for field, serial "26F18" included. Removing either one
        ' leaves the data a lookup sees unchanged.
        garrCustomers(0, 91) = "26F18"
        ' Three serials appear twice in the table: "89A6", "91A1" and "26F18". The 98 records
        ' therefore carry 95 distinct serials, and of the three pairs only this one agrees in
        ' every field.
        garrCustomers(1, 91) = "Benchline Labs"
        garrCustomers(2, 91) = "IBIS"
        garrCustomers(3, 91) = #6/30/2055#
        garrCustomers(4, 91) = #6/30/2055#
        garrCustomers(5, 91) = True
        garrCustomers(6, 91) = 0
        garrCustomers(7, 91) = 0
        garrCustomers(8, 91) = 0
        garrCustomers(9, 91) = 0
        garrCustomers(10, 91) = ""

        garrCustomers(0, 92) = "26F19"
        ' Wafertest Ltd names rows 87 and 92 to 95. These five records differ only in serial, and
        ' each has the 2055 dates, a True flag, all-zero factors and no address.
        garrCustomers(1, 92) = "Wafertest Ltd"
        garrCustomers(2, 92) = "IBIS"
        garrCustomers(3, 92) = #6/30/2055#
        garrCustomers(4, 92) = #6/30/2055#
        garrCustomers(5, 92) = True
        garrCustomers(6, 92) = 0
        garrCustomers(7, 92) = 0
        garrCustomers(8, 92) = 0
        garrCustomers(9, 92) = 0
        garrCustomers(10, 92) = ""

        garrCustomers(0, 93) = "26F20"
        garrCustomers(1, 93) = "Wafertest Ltd"
        garrCustomers(2, 93) = "IBIS"
        garrCustomers(3, 93) = #6/30/2055#
        garrCustomers(4, 93) = #6/30/2055#
        garrCustomers(5, 93) = True
        garrCustomers(6, 93) = 0
        garrCustomers(7, 93) = 0
        garrCustomers(8, 93) = 0
        garrCustomers(9, 93) = 0
        garrCustomers(10, 93) = ""

        garrCustomers(0, 94) = "26F21"
        garrCustomers(1, 94) = "Wafertest Ltd"
        garrCustomers(2, 94) = "IBIS"
        garrCustomers(3, 94) = #6/30/2055#
        garrCustomers(4, 94) = #6/30/2055#
        garrCustomers(5, 94) = True
        garrCustomers(6, 94) = 0
        garrCustomers(7, 94) = 0
        garrCustomers(8, 94) = 0
        garrCustomers(9, 94) = 0
        garrCustomers(10, 94) = ""

        garrCustomers(0, 95) = "26F22"
        garrCustomers(1, 95) = "Wafertest Ltd"
        garrCustomers(2, 95) = "IBIS"
        garrCustomers(3, 95) = #6/30/2055#
        garrCustomers(4, 95) = #6/30/2055#
        garrCustomers(5, 95) = True
        garrCustomers(6, 95) = 0
        garrCustomers(7, 95) = 0
        garrCustomers(8, 95) = 0
        garrCustomers(9, 95) = 0
        garrCustomers(10, 95) = ""

        garrCustomers(0, 96) = "26F23"
        ' Benchline Labs appears a third time here. Unlike rows 90 and 91, this record has nonzero
        ' factors.
        garrCustomers(1, 96) = "Benchline Labs"
        garrCustomers(2, 96) = "IBIS"
        garrCustomers(3, 96) = #6/30/2055#
        garrCustomers(4, 96) = #6/30/2055#
        garrCustomers(5, 96) = True
        garrCustomers(6, 96) = 1.0215
        garrCustomers(7, 96) = 0.9814
        garrCustomers(8, 96) = 1.0087
        garrCustomers(9, 96) = 0.9884
        garrCustomers(10, 96) = ""

        ' Serials jump from "26F23" to "26F25", and no row holds "26F24".
        garrCustomers(0, 97) = "26F25"
        ' Westcoast University also holds row 78. The two records differ in serial, service date,
        ' address and all four factors.
        garrCustomers(1, 97) = "Westcoast University"
        garrCustomers(2, 97) = "IBIS"
        garrCustomers(3, 97) = #6/30/2055#
        garrCustomers(4, 97) = #6/30/2055#
        garrCustomers(5, 97) = True
        garrCustomers(6, 97) = 1.0935
        garrCustomers(7, 97) = 1.0635
        garrCustomers(8, 97) = 0.9919
        garrCustomers(9, 97) = 0.9719
        garrCustomers(10, 97) = ""

        ' "XXXX" is matched like any other serial. A scan over rows 1 to 98 includes this record,
        ' with the 2055 dates, a True flag and all-zero factors.
        garrCustomers(0, 98) = "XXXX"
        ' This is the last filled row (98). A new record can go at row 99 or 100; any more than
        ' that needs the second bound in the ReDim raised first.
        garrCustomers(1, 98) = "IBIS"
        ' Field 2 is "IBIS", as in every record from row 72. Field 1 of this record holds the same
        ' text, and it is the only record whose institution equals its product name.
        garrCustomers(2, 98) = "IBIS"
        garrCustomers(3, 98) = #6/30/2055#
        garrCustomers(4, 98) = #6/30/2055#
        garrCustomers(5, 98) = True
        garrCustomers(6, 98) = 0
        garrCustomers(7, 98) = 0
        garrCustomers(8, 98) = 0
        garrCustomers(9, 98) = 0
        ' This is the last assignment of the routine. When it returns, fields 11 to 20 of every
        ' row and every field of rows 99 and 100 are still unset, so the table holds the header
        ' plus 98 filled records.
        garrCustomers(10, 98) = ""
    End Sub

End Module
