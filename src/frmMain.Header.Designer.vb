Imports System.Drawing.Drawing2D

Partial Class frmMain
  Inherits System.Windows.Forms.Form

  Friend WithEvents pnHeader As System.Windows.Forms.Panel
  Friend WithEvents btConversion_Delete As System.Windows.Forms.Button
  Friend WithEvents btConversion_Edit As System.Windows.Forms.Button
  Friend WithEvents btConversion_Add As System.Windows.Forms.Button
  Friend WithEvents lbCopyright As System.Windows.Forms.Label
  Friend WithEvents lbVersion As System.Windows.Forms.Label
End Class
