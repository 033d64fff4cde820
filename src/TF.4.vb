Option Infer Off
Imports System
Imports System.IO.Ports
Imports System.Windows


Partial Public Class TF
    Inherits System.Windows.Forms.Form

End Class
