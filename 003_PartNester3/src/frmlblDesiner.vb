''' <summary>
''' The label-layout designer (frmPost's "Label Designer" button); its layout and work belong to
''' issue 8.
''' </summary>
Public Class frmlblDesiner
    Inherits System.Windows.Forms.Form

End Class
