Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>One row of the histopathology report field settings, as the settings page saves it.</summary>
    Public Class HistopatholySettingDTO
        Public Property Slno As Integer
        Public Property RealName As String
        Public Property DisplayName As String
        Public Property Status As Char
    End Class
End Namespace
