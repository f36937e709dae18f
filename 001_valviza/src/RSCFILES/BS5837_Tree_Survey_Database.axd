AXdbt_901_01
407
res

*QbFalse
*Qa1

A70
BTree No
CTree No
D101
F0
G0
I
KFalse
M0
N0
RTrue
S0
T
U
V1
WTree No
bFalse
d0
e0
f
PTrue
Q
g
~
A110
BSpecies
CSpecies
D101
F0
G0
I
KFalse
M0
N0
RFalse
S0
T
U
V1
WSpecies
bFalse
d0
e0
f
PTrue
Q
g
~
A70
BHeight
CHeight
D106
F0
G0
I
KFalse
M0
N0
RFalse
S0
T
U
V1
WHeight (m)
bFalse
d0
e0
f
PTrue
Q
g
~
A80
BStem Dia
CStem Dia
D106
F0
G0
I
KFalse
M0
N0
RFalse
S0
T
U
V1
WStem Diameter (mm)
bFalse
d0
e0
f
PTrue
Q
g
~
A70
BCategory
CCategory
D101
F0
G0
I
KFalse
M0
N0
RFalse
S0
T
U
V1
WBS5837 Category
bFalse
d0
e0
f
PTrue
Q
g
~
A90
BMap XYZ
Cmapxyz
D100
F0
G0
I
KFalse
M0
N0
RTrue
S0
T
U
V1
WXYZ
bFalse
d0
e0
f
PTrue
Q
g
~
*H-1

--------------
:mandatory and field order data
?ATree No-True
?ASpecies-False
?AHeight-False
?AStem Dia-False
?ACategory-False
?Amapxyz-True

--------------
:database data
20
3BS5837_Tree_Survey_Database_map.axm
40
5False
a1
Jx30
Jy-20
Jz0.1
rFalse
q
#SVX#10x15y0z~Tree No#T1~Species#Oak~Height#18~Stem Dia#620~Category#A~
#SVX#22x12y0z~Tree No#T2~Species#Ash~Height#14~Stem Dia#410~Category#B~
#SVX#31x21y0z~Tree No#T3~Species#Sycamore~Height#16~Stem Dia#480~Category#B~
#SVX#50x9y0z~Tree No#T4~Species#Silver Birch~Height#9~Stem Dia#230~Category#C~
#SVX#8x33y0z~Tree No#T5~Species#Hawthorn~Height#6~Stem Dia#180~Category#C~
#SVX#24x34y0z~Tree No#T6~Species#Beech~Height#20~Stem Dia#700~Category#A~
--------------
