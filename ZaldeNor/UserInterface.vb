' Declares part of the UserInterface form, with strict typing so implicit narrowing conversions
' and late binding fail to compile, and adds two public fields that any code holding the form can
' read or set.
Option Strict On
Option Explicit On

Imports System.Net.Mail
Imports Crystal = CrystalDecisions.Windows.Forms.CrystalReportViewer
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.ComponentModel
Imports System.ServiceProcess
Imports System.Data.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class UserInterface
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Being a Short, this holds only -32768 to 32767 and is 0 until assigned.
    ''' </summary>
    Public clsClientIDNum As Short
    ''' <summary>
    ''' Is False until some code assigns it.
    ''' </summary>
    Public clsScreenShown As Boolean

End Class
