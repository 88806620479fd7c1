Option Strict On
Option Explicit On


Partial Public Class test
End Class
