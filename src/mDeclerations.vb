' Holds program-wide state in one module: the main form, worker threads, download and progress-bar
' arrays, counters, tracker bounds and link records, so any code in the project can read or change
' them directly.
Imports System.Web

Module mDeclerations
  ''' <summary>
  ''' Created when the module is first used, so every reference shares this one form instance.
  ''' </summary>
  Public fMain As New frmMain
  Public fWebAddress As frmWebAddress
  Public Number As Double, TempNumber As Double
  Public sRootWebAddress As String
  Public T2 As System.Threading.Thread
  Public T3 As System.Threading.Thread
  Public cDrillingStat As DrillingStatistics
  Public trkTracker As WinControls.Tracker
  Public Downloads() As cDownload
  Public ProgressBars() As ProgressBar
  Public bThreads() As Boolean

  Public sFilesTypes As New Collection
  Public bWaitingForTimer As Boolean = False
  Public iUsingWebBrowser As Integer = -1
  Public iHTMLsIndex As Integer
  Public iSortingColumn As Integer = 0
  Public iErrors As Integer = 0
  Public iFilesFound As Integer = 0
  Public trkInfo As New TrakerInfo
  Public iThreadsTimeOut As Integer
  Public iDownloadIsDeadTimer As Integer = 0
  Public iSelectTitleBackgroundImageIndex As Integer = 4

  Class DrillingStatistics
    ''' <summary>
    ''' Declares seven elements, indices 0 through 6.
    ''' </summary>
    Public iMethodsHits(6) As Integer
    Public Sub New()
      Dim I As Integer
      For Each I In iMethodsHits
        I = 0
      Next
    End Sub
  End Class

  Class TrakerInfo
    ''' <summary>
    ''' Defaults keep iLower and iUpper inside the iMin to iMax range of 0 to 250.
    ''' </summary>
    Public iUpper As Integer = 250
    Public iLower As Integer = 20
    Public iMax As Integer = 250
    Public iMin As Integer = 0
  End Class

#Region "PHP information"
  Class cPHP
    Public Link As String
    Public Layer As Integer
  End Class

  ''' <summary>
  ''' Two slots, indices 0 and 1, each Nothing until assigned.
  ''' </summary>
  Public PHPs(1) As cPHP
  ''' <summary>
  ''' The layer of the page the WebBrowser is loading.
  ''' </summary>
  Public iPHPLayer As Integer

#End Region

End Module
