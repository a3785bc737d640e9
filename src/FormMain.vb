' Defines the designer-side half of the main form that shows temperature readings from 1-Wire
' devices. Dispose releases the designer's component container and then always hands off to the
' base form. The field block declares the WithEvents controls for the device list and the edit
' panel, plus counters and flags for file saving, mail sending, reading and loading that the rest
' of the partial class shares. The 1-Wire region holds the adapter, the device enumeration and the
' container references used to reach a sensor. The constructor only builds the controls through
' InitializeComponent.
#Region "Imports"

Imports System.ComponentModel

Imports System.IO.Ports
Imports System
Imports System.Threading
''引用API
Imports System.Runtime.InteropServices

Imports System.Data.OleDb
Imports TEMPer1W.LangResource
Imports System.Xml.XPath
Imports System.Xml.Serialization

Imports com.dalsemi.onewire.adapter
Imports com.dalsemi.onewire
Imports com.dalsemi.onewire.container

Imports com.dalsemi.onewire.utils

''定义报警系统

Imports com.dalsemi.onewire.application
Imports com.dalsemi.onewire.application.monitor
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form still releases its handle even if disposing
        ' the component container throws.
        Try
            ' The container is disposed only on an explicit Dispose call, not during finalization,
            ' and it stays Nothing when the designer added no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the rest of the partial class wire up these controls'
    ''' events directly.
    ''' </summary>
    Friend WithEvents rabAlarming As System.Windows.Forms.RadioButton
    Friend WithEvents rabNormal As System.Windows.Forms.RadioButton
    Friend WithEvents TabControlRealData As System.Windows.Forms.TabControl
    Friend WithEvents tabTempAndHUM As System.Windows.Forms.TabPage
    Friend WithEvents lvwMain As System.Windows.Forms.ListView
    Friend WithEvents ANO As System.Windows.Forms.ColumnHeader
    Friend WithEvents gboxTempShow As System.Windows.Forms.GroupBox
    Friend WithEvents txtNickName As System.Windows.Forms.TextBox
    Friend WithEvents labNickName As System.Windows.Forms.Label
    Friend WithEvents btnUpdateOK As System.Windows.Forms.Button
    Friend WithEvents labCalibration As System.Windows.Forms.Label
    Friend WithEvents txtCalibration As System.Windows.Forms.TextBox
    Friend WithEvents labATemp As System.Windows.Forms.Label
    Friend WithEvents txtTemp As System.Windows.Forms.TextBox
    Friend WithEvents labUpper As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents labAddress As System.Windows.Forms.Label
    Friend WithEvents labLower As System.Windows.Forms.Label
    Friend WithEvents txtNO As System.Windows.Forms.TextBox
    Friend WithEvents txtLower As System.Windows.Forms.TextBox
    Friend WithEvents labANO As System.Windows.Forms.Label
    Friend WithEvents txtUpper As System.Windows.Forms.TextBox

    ''定义需要的变量
    Dim turnNO As Integer = 0                  '' 某个VID的设备序号
    Dim deviceNO As Integer = 0
    ''' <summary>
    ''' This default is an absolute path on drive C, used until something else assigns the field.
    ''' </summary>
    Dim saveFileDirectroy As String = "c:\TEMPer1W"
    Dim saveFileInterval As Integer = 1                     '' 4:05  则不保存, 以后各自保存
    Dim saveFileTimeCount As Integer = 1
    Dim ListNo As Long                              '''竟然用例表的计数器
    Dim sendMailCount As Integer = 0          '' 初始为第一次发送 指第分为一次      '''第一次发送邮件,但没有成功
    Dim MailSueecss As Integer = 0          ''' 初始化邮件发送成功 计数器为零
    Dim readTimeCount As Integer = 1                '''' 为了避免没有数据 故让其初始加载

    Dim ChartxA As Long = 0             ''\记录当前绘图的X轴                                                         \\\\\\\    
    Dim isFormLoadOver As Boolean = False   ''''''''窗体刚加载是否完成
    Dim readThreadAlive As Boolean = False  ''''''仅仅只有运行的时候才有效

    ''' <summary>
    ''' An untyped ArrayList stores items as Object, so every read from it needs a cast back to the
    ''' stored type.
    ''' </summary>
    Dim arrDevice As New ArrayList()        ''设备动态数组用于储存从数据库中返回信息
    Dim reciveBufferIndex As Integer = 0    ''接收缓存的下标 位置
    Dim timerReciveSwitch As Boolean        ''''默认情况下,tomer1是ON的,而当接收到数据的时候准备关闭,只保留timer2,而当timer2接收完丢其丢失的包然后,再把timer1打开

    Dim dataFileName As String = String.Empty    ''''文件名  只命名一次
    Dim usingIn As Byte = 0                      '''为0的时候才会发送短信
    Public isColoseTime As Boolean = False         ''''''''''判断是不是假关闭
    Private frmLoading As FormSearchDevice              ''''自动搜索的那个窗体
    Dim Unit_COrF As Boolean = True
    Dim readVoltCount As Integer ''''''''''''''''''''''''''''第一次读取温度值的时候直接读取,时间到了之后,只读其第一只温度计的温度值,不再读取其他温度值
    Public lastCurveNO As Integer = 0                      ''新添加的控件的索引

    ''' <summary>
    ''' Although typed as Object, this field starts as a boxed Boolean False, so any test on it
    ''' needs a conversion or late binding.
    ''' </summary>
    Public frmLoadingIsDispose As Object = False


#Region "------------->   @@@@@@@@     1  Wire          @@@@@@@@@---------------------------------------- "
    Private adapter As DSPortAdapter
    ''' <summary>
    ''' A java.util.Enumeration is walked with hasMoreElements and nextElement and cannot be
    ''' rewound, so it must be fetched again before each new pass.
    ''' </summary>
    Private owd_enum As java.util.Enumeration
    ''定义1wire 用于检测温度
    Private deviceMonitor As com.dalsemi.onewire.application.monitor.DeviceMonitor        ''用other.jar报警系统里面的api
    Private owd As OneWireContainer
    ''' <summary>
    ''' In the 1-Wire API, OneWireContainer28 is the container class for the DS18B20 family of
    ''' temperature sensors.
    ''' </summary>
    Private owd_18B20 As OneWireContainer28
    Private state As Object
    ''' <summary>
    ''' The TemperatureContainer interface lets a reading go through one code path whatever
    ''' container family supplies it.
    ''' </summary>
    Private tc As com.dalsemi.onewire.container.TemperatureContainer
    Private isAlarming As Boolean        ''''''''重温度切换


#End Region

    ''' <summary>
    ''' InitializeComponent must run first so every control field is created before any other setup
    ''' touches it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
