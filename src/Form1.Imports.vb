Option Strict On
Option Explicit On
Imports System.Runtime.CompilerServices
Imports System.Math
Imports System.Object
Imports System.Int16
Imports System.Int32
Imports System.Int64
Imports System.Single
Imports System.Double
Imports System.Decimal
Imports System.Drawing.Pen
Imports System.Drawing.Drawing2D
Imports System.IntPtr


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


End Class
