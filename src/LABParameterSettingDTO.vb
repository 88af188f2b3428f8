Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>A lab outlet's settings.</summary>
    Public Class LABParameterSettingDTO
        ''' <summary>"Y" when results may be looked up by service number.</summary>
        Public Property EnableSrvceNosearch As String
    End Class

End Namespace
