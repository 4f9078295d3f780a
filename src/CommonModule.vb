''' <summary>
''' Holds program-wide settings and working values as public module fields, so all code in the
''' program shares a single copy of each. Nothing here computes or checks them, and extents such as
''' YWide and XWide are not derived here from the min and max fields.
''' </summary>
Module CommonModule
    Public Curdr As String
    ''' <summary>
    ''' The upper bound is 50, so it has 51 elements, indexed 0 through 50.
    ''' </summary>
    Public CutList(50) As Double
    Public UseEditor As String    'エディターのファイル名（フルパス）

    Public ProgDate As Date = #7/25/2020#

    Public English As Boolean = False
    Public LangButton As Boolean = False

    Public M03 As Int32
    Public Nokoshi As Double
    Public Nokoshi2 As Double
    '基本
    Public RapidZ, AddLen As Double
    Public CutterD As Double
    Public CutR As Double
    Public Pich As Double
    Public MaxPich As Double
    Public Feed As Integer
    Public Speed As Integer
    Public G92 As Integer
    Public Torisiro As Double
    Public Xmin As Double
    Public Ymin As Double
    Public Xmax As Double
    Public Ymax As Double
    Public YWide As Double 'YMAX-YMIN
    Public XWide As Double '範囲XMAX
    ''' <summary>
    ''' Declared without bounds, so it stays Nothing until it is assigned or ReDim is used.
    ''' </summary>
    Public MultiList() As String 'Cut_Dataファイル呼び出し
    Public ListNo As Integer 'データのナンバー
    Public Hosei As Boolean '補正の有無
    '角の設定
    Public CutAD As Double
    Public CutAR As Double
    Public ZKirikomi As Double
    Public OfsAD As Integer
    Public FeedA As Integer
    Public SpeedA As Integer
    '側面の設定
    Public CutSD As Double
    Public CutSR As Double
    Public OfsSD As Integer
    Public FeedS As Integer
    Public SpeedS As Integer
    Public SKaisu As Integer
    Public Haba As Double
    Public Haba2 As Double
    Public FukasaA As Double
    Public FukasaS As Double
    Public G01Mode As Double
    Public X1, X2, X3, X4 As Double     ' 飾り用
    Public Y1, Y2, Y3, Y4 As Double     ' 飾り用

    Public Xjiku As Double
    Public Yjiku As Double
    Public Rout As Double
    Public Rin As Double
    Public Lout As Double
    Public Lin As Double
    Public Cmen As Double
    Public Fukasa As Double
    Public Sessaku As Double
    Public Uout As Double
    Public Uin As Double
    Public LoOut As Double
    Public LoIn As Double
    ''' <summary>
    ''' It has no As clause, so it is typed Object.
    ''' </summary>
    Public DirName
    ''' <summary>
    ''' Created when the module initializes and held As Object, so its members are reached by late
    ''' binding.
    ''' </summary>
    Public Imono As Object = New Box
    '最初の配置
    Public key(4) As Int32
    Public Umizo(8) As Int32
    Public YValue(4) As Double
    Public SideC(8) As Int32
    Public XValue(4) As Double


End Module
