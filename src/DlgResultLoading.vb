''' <summary>
''' A notice while the result grid loads. ResultPanel declares a field of this type but never
''' creates one.
''' </summary>
Public Class DlgResultLoading

End Class
