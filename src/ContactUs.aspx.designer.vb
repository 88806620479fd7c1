Option Strict On
Option Explicit On


Partial Public Class ContactUs
End Class
