' Declares, as Friend WithEvents fields of this partial Windows Forms class, the buttons, labels,
' panel, tab page, picture box and text box that its other partial parts can create and handle
' events for.
Imports Microsoft.Win32


Partial Public Class faoform
   Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' WithEvents lets methods in any part of this partial class attach to these controls' events
    ''' through Handles clauses, and reassigning a field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    ''' <summary>
    ''' A TabPage shows only after it is added to a TabControl's TabPages collection, so declaring
    ''' this field does not place it on the form.
    ''' </summary>
    Friend WithEvents Profilecran As System.Windows.Forms.TabPage
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents pointtexte As System.Windows.Forms.Label
    ''' <summary>
    ''' Friend access lets other code in the same assembly read or replace this text box's contents
    ''' directly.
    ''' </summary>
    Friend WithEvents Profiltext As System.Windows.Forms.TextBox
    Friend WithEvents Button15 As System.Windows.Forms.Button

End Class
