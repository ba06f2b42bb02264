''' <summary>
''' Construction types as BackPocketHoles compares them with clsCabinet.constructionType (0-based).
''' Its values are taken from the order of
''' the clsConstructionOptions captions: 0 backs inset in sides, tops and bottoms (pocket holes on
''' sides, then tops/bottoms), 1 the same with tops and bottoms dadoed (tops/bottoms first), 2 inset in
''' sides only (sides only), 3 inset in sides and bottom, 4 inset in sides and tops; 5, backs overlay
''' everything, has no member and gets no back pocket holes.
''' </summary>
Public Enum ConstyleType
    sidesShelfType = 0
    TopBottom = 1
    Sides = 2
    leftSideTopBottom = 3
    rightSideTopBottom = 4
End Enum
