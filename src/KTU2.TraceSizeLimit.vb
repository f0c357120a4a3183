' Adds one shared, publicly writable Long field to this form class.
Partial Public Class KTU2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The literal is below Long.MaxValue, so it compiles without overflow.
    ''' </summary>
    Public Shared turn_off_megabytes As Long = 999999999999999999
End Class
