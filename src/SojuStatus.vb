''' <summary>
''' Schedule status values, numbered as SchStNm in mdlCommon.ReadSchedule names them.
''' </summary>
Public Class SojuStatus

    Public Enum SchStatusState
        ''' <summary>未送信</summary>
        Minso = 0
    End Enum

End Class
