' Declares an empty form class with no members or behavior of its own.
Imports BribeRia.SenseSDK
Imports BribeRia.SenseSDK.Win32

Public Class Form1

End Class
