Default,	 
,	 
,	 
 ,	 
Fused silica,	 
2016-09-28,	 
,	 
20,	 
,	 
Force,	 Title
00:00:00,	 Start delay 
0.1,	 Initial contact force
00:00:00,	 Initial contact time
Linear,	 Progression
10,	 Number of increments
10,	 Maximum
0,	 Change in maximum
5,	 Hold at maximum
5,	 Points at maximum
0,	 Hold at minimum
0,	 Points at minimum
10,	 Number of decrements
100,	 Percent unload
0,	 dPdh on increments
,	 Script file
0,	 Disable depth sensor reset
 ,	 
(None),	 Load rate method
0,	 Load rate value
0,	 Acquisition precontact 
C,	 Force Reference position
0,	 High Load Option 
1,	 Force Range Switch
1,	 Depth Range Switch 
* Oscillatory Motion,***************************
10,	 Amplitude
64,	 Frequency
Sine,	 Wave type
 ,	 
1,	 Scan averages
1,	 Minimum Frequency
1,	 Resolution
* Scratch, **************************************
 ,	 
 ,	 
1,	 Number of wear passes
0,	 Wear track offset
10,	 Scratch velocity
100,	 Scratch traverse
Right,	 Scratch direction
0,	 Enable scratch tester
0,	 Enable scratch Slope correction
0,	 Scratch slope
0,	 Prescan of scratch
0,	 Pre-scratch length
* Positioning, **********************************
Line,	 Position method
1,	 Indentations per line
Right,	 Position direction
50,	 Position interval
0,	 Position delay
,	 Position map file
0,	 Position offset X
0,	 Position offset Y
X,	 Recorded position
0,	 Position delta
0,	 Return to zero
0,	 Auto-find surface
0,	 Position offset - autofind
0,	 Auto position to scope 
0,	 Z axis clearance for autofind
* Results,**************************************
 ,	 
2.2,	 Density
72,	 Elastic modulus
0.17,	 Poisson's ratio
9,	 Hardness
0,	 Viscosity
0,	 Stain index
0,	 Fracture toughness
0,	 Residual stress
100,	 Creep E1
100,	 Creep E2
100000,	 Creep Viscosity1
100000,	 Creep Viscosity2
Voigt-3,	 Creep model
1,	 Creep relax1
1,	 Creep relax2
1,	 Creep relax3
1,	 Creep relax4
0.0001,	 Creep convergence tolerance
100,	 Creep iteration limit
(None),	 Creep weighting scheme
0,	 Creep discard points
 ,	 
 ,	 
 ,	 
* Probe,****************************************
Berkovich,	 Indenter type
,	 Indenter ID
,	 Indenter calibration file
,	 Indenter reference file
65.3,	 Indenter angle
0.75,	 Indenter e
1.034,	 Indenter b
1141,	 Indenter modulus
0.07,	 Indenter poisson's ratio
0,	 Interfacial friction coefficient
0,	 Plate diameter
0,	 Plate gap
 ,	 
0,	 Indenter Angle2 (Knoop)
Rectangular,	 Cantilever type
0,	 Cantilever length
0,	 Cantilever width
0,	 Cantilever thickness
1,	 Gauge factor (Real)
0,	 Gauge factor (Imag)
0,	 Arbitrary profile B
0,	 Arbitrary profile n
* Analysis,*************************************
 ,	 
0,	 Enable thermal drift correction correction
Max,	 Thermal drift location
0,	 Frame compliance
0,	 Enable compliance correction
 ,	 
Linear,	 Initial penetration fitting method
10,	 Number of points for fitting
0,	 Enable initial penetration correction
 ,	 
Linear,	 Unloading fitting method
30,	 Number of points for fitting
2,	 Index for power law fitting
 ,	 
 ,	 
0,	 Enable area correction
,	 FE Script file
Cone,	FE Probe type 
10,	 FE Model PMax
50,	 FE Model R
50,	 FE Model Z 
Static,	 Static or dynamic analysis
0,	 Frequency bin for unload analysis
0,	 Equalise dynamic results
1,	 Relaxation factor A
1,	 Relaxation factor m
1,	 Relaxation factor hr
0.0001,	 Convergence
0,	 Enable Truncation correction
Wear,**********************************************
0,	 Wear traverse
0,	 Wear Velocity
0,	 Wear Passes
0,	 Wear Offset
0,	 Wear enable
AE,**********************************************
0,	 AE enable
0,	 AI sensor
0,	 Temp sensor
C,	 Depth Reference position
 ,	 
 ,	 
 ,	 
 ,	 
 ,	 
 ,	 
 ,	 
 ,	 
 ,	 
 ,	 
