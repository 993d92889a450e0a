Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Bitmap
Imports System.Drawing.Drawing2D
Imports System.Drawing.Graphics
Imports System.Drawing.Printing
Imports System.Drawing.Point
Imports System.Drawing.RectangleF
Imports System.Drawing.Size
Partial Public Class FormPrincipale
    Inherits System.Windows.Forms.Form




End Class
