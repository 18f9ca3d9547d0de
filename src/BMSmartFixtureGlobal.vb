Module BMSmartFixtureGlobal

    ''' <summary>
    ''' The feature types. Each value is the index of the type's name in Language_Strings_For_Menu.
    ''' </summary>
    Public Enum SmartFixtureTypeValue
        PiQuad = 42
        fivePoint = 43
        SevenPoint = 44
        Piamp = 45
        NineCircle = 46
        ThreePoint = 47
        Sphere = 48
        Cylinder = 49
        Plane = 50
    End Enum

    ''' <summary>
    ''' The axes. Each value is the index of the axis name in Language_Strings_For_Menu, and the
    ''' value that My.Settings.LastAxis holds.
    ''' </summary>
    Public Enum AxisType
        X = 53
        Y = 54
        Z = 55
        Diam = 56
        R = 57
        L = 58
        A = 59
    End Enum

End Module
