' Declares fields for a designer-generated Windows form: two link labels wired for events, a
' private name string and two public combo box arrays.
Option Explicit On

Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmOption
  Inherits System.Windows.Forms.Form

  'Windows フォーム デザイナで必要です。
  Private components As System.ComponentModel.IContainer

  Friend WithEvents LinkLabelToki As System.Windows.Forms.LinkLabel
  Friend WithEvents LinkLabelNonSoft As System.Windows.Forms.LinkLabel

  Private frmProcesName As String

  ''' <summary>
  ''' Both arrays stay Nothing until assigned, since no bounds are given.
  ''' </summary>
  Public objComboBox1() As ComboBox ' reloadComboBox で利用
  Public objComboBox2() As ComboBox ' reloadComboBox で利用

End Class
