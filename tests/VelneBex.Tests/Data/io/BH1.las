~Version Information
VERS.   2.0   : CWLS LOG ASCII STANDARD - VERSION 2.0
WRAP.   NO    : One line per depth step
~Well Information
STRT.M  1.0   : START DEPTH
STOP.M  1.5   : STOP DEPTH
STEP.M  0.5   : STEP
NULL.   -999.25 : NULL VALUE
~Curve Information
DEPT.M        : Depth
GR.API        : Gamma Ray
~A
   1.0   45.5
   1.5   -999.25
