<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormLorriRel_Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents DockManager_TamiCard As DevExpress.XtraBars.Docking.DockManager
    Friend WithEvents DefaultLookAndFeel_TamiCard As DevExpress.LookAndFeel.DefaultLookAndFeel
    Friend WithEvents SB_ZoomFactor As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents iSaveAs As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iPrint As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents gMotor As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents iRedo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup_Edit As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents iConvert As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iLanrolia As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStaticItem3 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents SB_Color As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PopupMenu1 As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BarStaticItem4 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents iHelp As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SB_Buffer As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents cRnd As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents cOver As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents cUnder As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents cOR As DevExpress.XtraNavBar.NavBarItem

    Private TSAfile As TSAfileType
    ''' <summary>
    ''' DragCard starts at 0 until it is assigned.
    ''' </summary>
    Private DragCard As Integer
    Public LorriRel As New ClassCard
    Public TotalCards As Integer
    Private CurrentCards As Integer
    ''' <summary>
    ''' The bounds a new card gets before ReLocateCard places it: the 80 by 50 of InsertCard.
    ''' </summary>
    Private defaultPosition As New RectangleF(0, 0, 80, 50)
    Private smallSize As RectangleF
    Private dragItem As Object
    ''' <summary>
    ''' dragStartPoint starts at (0,0) until it is assigned.
    ''' </summary>
    Private dragStartPoint As Point

    Private Const WorkflowItemId As String = "WF"
    Private Const PairStart As String = "PS"
    Private Const PairEnd As String = "PE"
    Private Const Connector As String = "CN"
    Private Const CommandStrings As String = "CS"
    ''' <summary>
    ''' LevelDistance is a Single and stays 0 until it is set.
    ''' </summary>
    Private LevelDistance As Single

    ''' <summary>
    ''' RtnButtonOK and RtnButtonCancel are the only two values defined for RtnButton.
    ''' </summary>
    Public Const RtnButtonOK As Integer = 1
    Public Const RtnButtonCancel As Integer = 0
    ''' <summary>
    ''' RtnButton starts at 0, the same value as RtnButtonCancel. A read before any assignment looks
    ''' like a cancel, never like OK.
    ''' </summary>
    Public RtnButton As Integer

    ''' <summary>
    ''' Ports is Nothing until an array is assigned. Indexing it before then throws
    ''' NullReferenceException.
    ''' </summary>
    Public Ports As Boolean()                   '기본 모터 포트, 리모콘포트 정보, LANROLIA
    Public SelectOutPort As Integer             '출력포트번호 저장
    Public SelectInPort As Integer              '입력포트번호 저장
    ''' <summary>
    ''' These Integer settings all start at 0. A value of 0 cannot tell "never set" apart from a
    ''' chosen zero.
    ''' </summary>
    Public DelaySecond As Integer               '지연시간 저장
    Public DelaySecond100 As Integer            '지연시간 저장
    Public ForCount As Integer                  '반복횟수 저장
    Public RobotDelaySecond As Integer          '로봇주행시간
    Public DCmotorNumber As Integer             'DC 모터 포트번호 저장
    Public PositionNumber As Integer            '서보모터 위치 저장
    Public InnerValue As Integer                '방향 회전방향 설정 (true/false)
    Public SetValue As Integer                  '로봇센서 값 입력
    Public SignalPortNumber As Integer          '소리나는 포트번호
    Public SoundNumber As Integer               '얼마의 소리를 낼것인가
    Public SpeedValue As Integer                '로봇이 가는 속도
    Public StepValue As Integer                 '스텝모터기능에 사용
    Public Servo1Value As Integer               '서보모터1
    Public Servo2Value As Integer               '서보모터2
    Public Servo3Value As Integer               '서보모터3
    Public IDnumber As Integer                  'ID
    ''' <summary>
    ''' RtnStr starts as Nothing. Calling a String instance method on it before assignment throws
    ''' NullReferenceException.
    ''' </summary>
    Public RtnStr As String
    ''' <summary>
    ''' These Boolean flags all start False until they are assigned.
    ''' </summary>
    Public DiagramModified As Boolean           '다이어그램 변경시 모양변경 체크
    Public FormWaitCloseOK As Boolean           '보류창 체크
    Public DiagramSelectionRemoveOK As Boolean
    Public AloneIf As Boolean
    ''' <summary>
    ''' ClickItem also starts as Nothing, not as a string value.
    ''' </summary>
    Public ClickItem As String

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False the call comes from finalization, so the component container is
        ' not touched. The container can be Nothing when the form created none.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the form's handle and child controls are released
        ' even when the container is Nothing.
        MyBase.Dispose(disposing)
    End Sub

End Class
