Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports AxSHDocVw
Imports System.Drawing.Image
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Partial Public Class frmJATCMain
    Inherits System.Windows.Forms.Form

#Region " Vom Windows Form Designer generierter Code "

#End Region

End Class
