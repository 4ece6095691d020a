''' <summary>
''' A notice while the result grid loads. ResultPanel declares a field of this type but never
''' creates one, so the form has nothing of its own.
''' </summary>
Public Class DlgResultLoading
    Inherits System.Windows.Forms.Form

End Class
