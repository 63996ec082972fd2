Imports System.Threading
Imports System.IO
Imports mshtml
Imports System.Diagnostics.Process
Imports System.Runtime.InteropServices
Imports Snootch.commonfunctions

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Dim bRemoveLastFileType As Boolean = False
    Dim iLogListHeight As Integer = 20

#Region " Global Vars "
    Dim objSnatchedFilesColumnSorter As ListViewItemComparer
    Dim objExistingFilesColumnSorter As ListViewItemComparer
    Dim bColumnSizeChange As Boolean = False
    Dim lstSortCollections As Hashtable 'used to speed up sorting
    Dim iGlobalErrorCount As Integer

    'BMP in base
    Dim strBMPHTML() As String 'holds the last pages loaded, used to get the PHP file when downloaded
    Dim strBMPURLs() As String
    Dim strBMPPHP As String 'serves as PHP transfer holder between PHPdownloader() and the Timer 

    'THREADS
    Dim bHTMLsInFocus As Boolean = False   'used to determine when to block on Threadk with counters
    Dim bThreadCounting As Boolean
    Dim bThreadCounting1 As Boolean
    Dim bThreadCounting2 As Boolean
#End Region

    ''' <summary>
    ''' InitializeComponent must run after MyBase.New and before any control is touched. Every
    ''' WithEvents field below is Nothing until it has run.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposal runs only on the explicit path, because during finalization the objects held by
        ' components may already have been finalized. components stays Nothing when the designer
        ' created nothing that needs disposing.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the form's own window handle is released even when
        ' this runs from the finalizer.
        MyBase.Dispose(disposing)
    End Sub

End Class
