' Decides whether the program may run on this computer, and returns False after showing a message
' in English or Japanese when any step fails. UserCheckRight drives the whole check. It challenges
' the RightUser object with a random request/reply pair, checks the program name that object
' reports, and matches the licensed network interface type and physical address against this
' machine's adapters. It then reads two encrypted registry markers, and when neither exists it
' writes both and reads them again. All four registry helpers go through ModRegistry and a
' Simple3Des built from the same passphrase.
Imports System
Imports System.Text
Imports Microsoft.Win32
Imports System.Management
Imports System.Security.Cryptography
Imports System.Net.NetworkInformation

Module UserRightCheck

   ''' <summary>
   ''' A new RightUser is created on each call to UserCheckRight and stays public afterwards; its
   ''' customer and machine names are copied into UserName and MachineName.
   ''' </summary>
   Public RUser As Teimen_UserMath.RightUser
   Private StrValue As String
   Private UserName As String
   Private MachineName As String
   ''' <summary>
   ''' Request and Reply are paired by index, and only slots 1 to 10 are filled, matching the
   ''' 1-to-10 range that RollDice(10) returns; slot 0 stays unused.
   ''' </summary>
   Private Request(10) As String
   Private Reply(10) As String

   Public Function UserCheckRight() As Boolean
      Request(1) = "ABCDEFG"
      Request(2) = "EGEKREL"
      Request(3) = "KFWEMFDIOPGUOPO"
      Request(4) = "468539ERE0372"
      Request(5) = "KGMFL4URJGMV"
      Request(6) = "JRTLTPFUIDEHRKF"
      Request(7) = "FLDDOERRJFBV"
      Request(8) = "SFDFKFGERUEIEO"
      Request(9) = "POUYTEEHJKBXC"
      Request(10) = "ZCCVBNKLHDSERTUY"

      Reply(1) = "183746FJFHE84"
      Reply(2) = "KJHGFDNVCU"
      Reply(3) = "RRTBT5678934"
      Reply(4) = "GHJMNFRRERE"
      Reply(5) = "HFERPTKV83KFG"
      Reply(6) = "MXBEELEUT9"
      Reply(7) = "383JKMTGF0EP"
      Reply(8) = "DFKJRTI40TRIG"
      Reply(9) = "RLJKWRFGOFD"
      Reply(10) = "49RTIFLBKSGTE335"

      RUser = New Teimen_UserMath.RightUser

      Try
         ' RollDice picks which pair is used, so each run asks one of the ten challenges, and an
         ' answer from Ask that differs from the paired reply fails the check.
         Dim RNum As Integer = RollDice(10)
         If Reply(RNum) <> RUser.Ask(Request(RNum)) Then
            If English = True Then
               MsgBox("Teimen_UserMath.dll is broken.")
            Else
               MsgBox("正常なTeimen_UserMath.dllファイルがありません。")
            End If
            Return False
         End If

         ' PrName is asked with a fixed Japanese key and must return exactly the program name
         ' compared on the next line.
         Dim proname As String = RUser.PrName("プログラム名")
         If proname <> "底面加工" Then
            If English = True Then
               MsgBox("Teimen_UserMath.dll is for defferent program.")
            Else
               MsgBox("底面加工用のTeimen_UserMath.dllファイルではありません。")
            End If
            Return False
         End If

         UserName = RUser.CustomerName
         MachineName = RUser.MachineName

         ' These initial texts are passed to User, which is expected to fill them with the
         ' licensed interface type and physical address; GetUsrCode then compares them against
         ' this machine.
         Dim Ucode1 As String = "UserCode1"
         Dim Ucode2 As String = "UserCode2"

         RUser.User("あなたは誰", Ucode1, Ucode2)

         If Not GetUsrCode(Ucode1, Ucode2) Then
            If English = True Then
               MsgBox("This License is not for this Computer.")
            Else
               MsgBox("このパソコンのライセンスではありません。")
            End If
            Return False
         End If

         ' 二つあるレジストリから読み込む
         Dim RegR1, RegS1, RegR2, RegS2 As Boolean

         ' R reports whether the key and value exist, and S reports whether the stored value
         ' decrypts to the expected marker text.
         CheckRegS1(RegR1, RegS1)
         CheckRegS2(RegR2, RegS2)

         ' 両方レジストリがない
         If RegR1 = False And RegR2 = False Then
            ' 両方書き込む
            If MakeRegS2() = False Then
               If English = True Then
                  MsgBox("Can't write in Registory S2.")
               Else
                  MsgBox("レジストリＳ２に書き込めません。")
               End If
               Return False
            End If

            ' S1 is written only after S2 succeeded; if S1 then fails, S2 stays written, so the
            ' next run finds RegR2 True and skips this block.
            If MakeRegS1() = False Then
               If English = True Then
                  MsgBox("Can't write in Registory S1.")
               Else
                  MsgBox("レジストリＳ１に書き込めません。")
               End If
               Return False
            End If

            ' 読み直し
            CheckRegS1(RegR1, RegS1)
            ' Reading again after both writes makes the four flags reflect what was actually
            ' stored, so the test below sees the new markers.
            CheckRegS2(RegR2, RegS2)

         End If

         ' レジストリ削除１は、ライセンス認証している時に起る
         ' レジストリ削除２もライセンス認証している時に起る
         If RegR1 = True And RegS1 = False Or _
            RegR2 = True And RegS2 = False Then
            ' And binds tighter than Or, so any existing key without a valid marker fails; for
            ' example, RegR2 True with RegS2 False fails even when S1 is valid, while one absent
            ' key alongside a valid other still passes without rewriting it.
            If English = True Then
               MsgBox("License is moved out of This Computer.")
            Else
               MsgBox("このパソコンからライセンスが外されました。")
            End If
            Return False
         End If

         Return True

      Catch ex As Exception
         ' An exception from the RightUser calls, the network query or the registry helpers is
         ' shown as its message and turns into a False result.
         MsgBox(ex.Message)
         UserCheckRight = False
      End Try

   End Function
   ''' <summary>
   ''' One random byte from 0 to 255 is reduced modulo NumSides and shifted up by one; for NumSides
   ''' 10, a byte of 57 gives 57 Mod 10 + 1 = 8. A NumSides of zero raises a division-by-zero error.
   ''' </summary>
   Public Function RollDice(ByVal NumSides As Integer) As Integer
      ' Create a byte array to hold the random value.
      Dim randomNumber(0) As Byte
      ' Create a new instance of the RNGCryptoServiceProvider.
      ' Fill the array with a random value.
      Call New RNGCryptoServiceProvider().GetBytes(randomNumber)
      ' Return the random number mod the number
      ' of sides.  
      ' The possible values are zero-
      ' based, so we add one.
      Return Convert.ToInt32(randomNumber(0)) Mod NumSides + 1
   End Function 'RollDice
   ' コンピュータにインストールされているネットワークインターフェイスの物理アドレス取得情報を取り出す

   Public Function GetUsrCode(ByVal Ucode1 As String, ByVal Ucode2 As String)
      ' ローカルコンピュータのネットワーク情報を取得します。
      Dim ip As IPGlobalProperties = IPGlobalProperties.GetIPGlobalProperties()

      ' コンピュータにインストールされているすべてのネットワークインターフェイスの情報を取得します。
      Dim Nic As NetworkInterface

      ' Returns True at the first adapter whose type name, such as Ethernet, and physical address
      ' as bare hex digits both equal the codes, and returns False when no adapter matches or none
      ' exist.
      For Each Nic In NetworkInterface.GetAllNetworkInterfaces

         Dim ipp As IPInterfaceProperties = Nic.GetIPProperties()

         If Ucode1 = Nic.NetworkInterfaceType.ToString AndAlso _
            Ucode2 = Nic.GetPhysicalAddress().ToString Then
            Return True
         End If

      Next

      Return False

   End Function
   ' レジストリS1を読み出す

   Public Sub CheckRegS1(ByRef R As Boolean, ByRef S As Boolean)
      Dim PassStr As String = "<PASSPHRASE>"
      Dim des As Simple3Des = New Simple3Des(PassStr)

      Dim regKey As Microsoft.Win32.RegistryKey
      Dim regValue As Object

      ' R starts True and S False, so a missing key or value clears R and leaves early with S
      ' False; only a value that decrypts to the marker text sets S.
      R = True
      S = False

      ' Get Key
      regKey = ModRegistry.GetKey(2)
      regKey = ModRegistry.OpenSKey(regKey, "Software\Mnte")

      If regKey Is Nothing Then
         R = False
         Exit Sub
      End If

      ' Get Registry data
      regValue = ModRegistry.GetRegistry(regKey, "Teime")

      ' Check infomation
      If regValue Is Nothing Then
         R = False
         Exit Sub
      End If

      Dim EDat = "TeimenYes"

      Dim KStr As String = CStr(regValue)
      Dim DStr As String = des.DecryptData(KStr)

      If DStr = EDat Then
         S = True
      Else
         S = False
      End If

   End Sub
   ' レジストリS2を読み出す

   Public Sub CheckRegS2(ByRef R As Boolean, ByRef S As Boolean)
      Dim PassStr As String = "<PASSPHRASE>"
      Dim des As Simple3Des = New Simple3Des(PassStr)

      Dim regKey As Microsoft.Win32.RegistryKey
      Dim regValue As Object

      ' Follows the same rules as CheckRegS1 but uses the root from GetKey(3) and its own subkey
      ' and value name, with the same passphrase and expected text.
      R = True
      S = False

      ' Get Key
      regKey = ModRegistry.GetKey(3)
      regKey = ModRegistry.OpenSKey(regKey, "SOFTWARE\BvupOD")

      If regKey Is Nothing Then
         R = False
         Exit Sub
      End If

      ' Get Registry data
      regValue = ModRegistry.GetRegistry(regKey, "Ufjnfo")

      ' Check infomation
      If regValue Is Nothing Then
         R = False
         Exit Sub
      End If

      Dim EDat = "TeimenYes"

      Dim KStr As String = CStr(regValue)
      Dim DStr As String = des.DecryptData(KStr)

      If DStr = EDat Then
         S = True
      Else
         S = False
      End If

   End Sub
   ' レジストリS1を書き込む

   Private Function MakeRegS1() As Boolean
      ' レジストリキーの作成

      Dim regKey As Microsoft.Win32.RegistryKey
      Dim writeOK As Boolean

      Dim PassStr As String = "<PASSPHRASE>"
      Dim des As Simple3Des = New Simple3Des(PassStr)

      ' Regist Key
      regKey = ModRegistry.GetKey(2)
      ' The subkey is created one level at a time and returns False as soon as either creation
      ' gives Nothing; the result then follows SetRegistry, and the stored encrypted text is what
      ' CheckRegS1 decrypts.
      regKey = ModRegistry.CreateSKey(regKey, "Software")

      If regKey Is Nothing Then
         Return False
      End If
      regKey = ModRegistry.CreateSKey(regKey, "Mnte")

      If regKey Is Nothing Then
         Return False
      End If

      ' Regist Registry data
      Dim EDat As String = des.EncryptData("TeimenYes")
      writeOK = ModRegistry.SetRegistry(regKey, "Teime", EDat)

      If writeOK = True Then
         Return True
      Else
         Return False
      End If

   End Function
   ' レジストリS2を書き込む

   Private Function MakeRegS2() As Boolean
      ' レジストリキーの作成

      Dim regKey As Microsoft.Win32.RegistryKey
      Dim writeOK As Boolean

      Dim PassStr As String = "<PASSPHRASE>"
      Dim des As Simple3Des = New Simple3Des(PassStr)

      ' Regist Key
      regKey = ModRegistry.GetKey(3)
      ' Mirrors MakeRegS1 for the GetKey(3) root, writing the marker that CheckRegS2 reads back.
      regKey = ModRegistry.CreateSKey(regKey, "SOFTWARE")

      If regKey Is Nothing Then
         Return False
      End If
      regKey = ModRegistry.CreateSKey(regKey, "BvupOD")

      If regKey Is Nothing Then
         Return False
      End If

      ' Regist Registry data
      Dim EDat As String = des.EncryptData("TeimenYes")
      writeOK = ModRegistry.SetRegistry(regKey, "Ufjnfo", EDat)

      If writeOK = True Then
         Return True
      Else
         Return False
      End If

   End Function

End Module
