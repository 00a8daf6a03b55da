Module SPGEO

    'Geographical coordinateinput and output
    'This module contains the following routine calculates:
    '-TANGENS : Arc Tangents of Z/X    used in dec & inc
    '-CARTESIAN : Geographical to Cartesian coordinates
    '-DECL : Cartesian to Geographical coordinates
    '-SPEC-TO-GEOGRAPHIC:    Specimen to Geographic coordinates
    '-ROT-CONV:   Translate spherical orientation measurements to rotation and tectonic tilt


    Sub CARTESIAN(ByRef DEC, ByRef INC, ByRef X1, ByRef Y1, ByRef Z1, ByRef TOTAL)
        'Calculate the X,Y,Z coordinates
        'given the declination and inclination of a directed line
        X1 = (TOTAL * (Math.Cos(DEC)) * (Math.Cos(INC)))
        Y1 = (TOTAL * (Math.Sin(DEC)) * (Math.Cos(INC)))
        Z1 = TOTAL * (Math.Sin(INC))
    End Sub


    Sub DECL(ByRef X, ByRef Y, ByRef Z, ByRef DEC, ByRef INC)
        'Calculate the declination and inclination
        'of a direct line in 3-D space
        ' from X, Y, and Z coordinates
        'Declination is angle of the projection of the line in the x,y plane from x axis,
        'with the positive direction being to the east (or y)
        'Inclination is the angle between the line and the positive z axis

        Dim DELTA As Object
        TANGENS(Y, X, DEC)
        ' This wraps the result into 0 to 360, so -45 becomes 315.
        If DEC < 0 Then
            DEC = DEC + 360
        End If
        DELTA = Math.Sqrt(X ^ 2 + Y ^ 2)
        ' DELTA is never negative, so INC stays within -90 to 90.
        TANGENS(Z, DELTA, INC)

    End Sub

    Sub Rot_Conv(ByRef Or_Strike, ByRef Or_Dip, ByRef Tec_Strike, ByRef Tec_Dip, ByRef IP1, ByRef IP2, ByRef IP3, ByRef IP4, ByRef F1, ByRef F2, ByRef F3, ByRef RHO, ByRef MU)
        Dim Orient As Object
        Dim Tec_tilt As Object
        Orient = Or_Strike
        Tec_tilt = Or_Dip


        Orient = Orient + (IP1 - IP3) * 30

        ' Together with the previous step this nets Or_Strike + (6 - IP3) * 30, so IP1 cancels
        ' out. For example, IP3 = 3 adds 90.
        Orient = Orient - (IP1 - 6) * 30

        If (IP2 = 90) Then Tec_tilt = 90 - Tec_tilt


        ' For example, IP1 = 9 gives 90 before the division by deg.
        F3 = (IP1 - 6) * 30
        F3 = F3 / deg
        F1 = Orient / deg
        F2 = Tec_tilt / deg

        'Find the re-positioning angles
        'rho (rotation about the axis of maximum elongation from north) and mu (tilt)
        RHO = Tec_Strike + IP4
        MU = Tec_Dip


    End Sub

    Sub Spec_To_Geographic(ByRef X, ByRef Y, ByRef Z, ByRef F1, ByRef F2, ByRef F3, ByRef XG, ByRef YG, ByRef ZG)
        '    '
        '    'Translate from specimen coordinates into geographic coordinates.
        '    'all angles are in radians
        '   these rotations don't change eigenfunctions... it is just a rotation
        '    'F1 = the dip direction F2=the dip  F3 = the rotation
        '    ' This is based on Rotation_routine_new.vb
        '   x is north, y is east, and z is down in

        Dim CF1, CF2, CF3, SF1, SF2, SF3 As Object


        CF1 = Math.Cos(F1) : CF2 = Math.Cos(F2) : CF3 = Math.Cos(F3)
        SF1 = Math.Sin(F1) : SF2 = Math.Sin(F2) : SF3 = Math.Sin(F3)

        'Rotation about the y, x, and z axes, respectively
        XG = X * (CF1 * CF2 * CF3 - SF1 * SF3) + Y * (-CF1 * CF2 * SF3 - SF1 * CF3) + Z * (-CF1 * SF2)
        YG = X * (SF1 * CF2 * CF3 + CF1 * SF3) + Y * (-SF1 * CF2 * SF3 + CF1 * CF3) + Z * (-SF1 * SF2)
        ZG = X * (SF2 * CF3) + Y * (-SF2 * SF3) + Z * CF2

        ' do not need a z transformation because we cannot determine the Right hand rule of specimen
        'Keep x pointing to north but have y point to the east, and z downward

    End Sub


    Sub TANGENS(ByRef Y, ByRef X, ByRef ATN2)
        'Calculate the arctangent of Y/X, like an atan2
        'special conditions: ATN2=90 if X=0 ; ATN2=180*sign(Y) if X<0

        If (X = 0) Then
            ' Math.Sign(0.5 + Math.Sign(Y)) is +1 when Y >= 0 and -1 when Y < 0, so Y = 0 counts
            ' as positive: X = 0 and Y = 0 gives 90.
            ATN2 = 90 * Math.Sign(0.5 + Math.Sign(Y))
        Else
            ATN2 = deg * Math.Atan(Y / X)
            If (X <= 0) Then
                ' X = 0 never reaches here. For X < 0 this shifts by 180 toward the sign of Y, so
                ' X = -1 and Y = 0 gives 180.
                ATN2 = ATN2 + 180 * Math.Sign(0.5 + Math.Sign(Y))
            End If
        End If
    End Sub
End Module
