' Declares a nested integer enumeration of four team values inside Form1.
Option Explicit On
Namespace WindowsApplication1
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
#Region "Builder enum types"
    Public Enum Team_Flag As Integer
        ''' <summary>
        ''' Values run 0 through 3, one per team in declared order.
        ''' </summary>
        TEAM_1 = 0
        TEAM_2 = 1
        TEAM_3 = 2
        TEAM_4 = 3
    End Enum

#End Region

End Class
End Namespace
