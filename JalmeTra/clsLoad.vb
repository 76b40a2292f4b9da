''' <summary>
''' Base for loads, adding a target beam, a load case number and the enumeration of coordinate
''' systems a load may use.
''' </summary>
Public Class clsLoad
	Inherits clsModelObject
	Public TargetMember As clsBeam

	Public LoadCaseNr As Integer
    ''' <summary>
    ''' Aliases share values: Global and WorldCoordinateSystem equal World (0), while Local,
    ''' LocalCoordinateSystem and MemberCoordinateSystem equal Member (1).
    ''' </summary>
    Public Enum LoadCoordinateSystems
        World
        Member
        [Global] = World
        WorldCoordinateSystem = World
        Local = Member
        LocalCoordinateSystem = Member
        MemberCoordinateSystem = Member
    End Enum

    Public Shared CoordinateSystemNames As Integer() = New Integer() {682, 683}

End Class
