' Runs an OPC Data Access client form through the OPCAutomation library. At load it builds eight
' rows of text boxes and fills the server name, update rate and item names from an ini file.
' Connect then opens the server, adds one group and registers the items. Values move between
' server and form by synchronous read and write, by asynchronous read and write, or by DataChange
' events once Advise activates the group. Item state lives in 1-based member arrays indexed by
' client handle, and Copy moves it to and from the 0-based text box rows. On close the form
' disconnects if needed and saves its settings.
Option Strict Off
Option Explicit On 
Imports OPCAutomation
Public Class Form1
	Public Sub New()
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		

	End Sub
	'==========================================================
	'Constants
	Const ITEMMAX As Integer = 8 'Number of registered items
	''' <summary>
	''' A relative path, so FileOpen resolves it against the current working directory at both load
	''' and close.
	''' </summary>
	Const STR_OPC_INI As String = "OPCSample.ini"
	
	'==========================================================
	'Variables
	Dim WithEvents OPCMyServer As OPCAutomation.OPCServer
	Dim WithEvents OPCMyGroups As OPCAutomation.OPCGroups
	Dim WithEvents OPCMyGroup As OPCAutomation.OPCGroup
	
	Dim OPCMyItems As OPCAutomation.OPCItems
	Dim OPCMyItem As OPCAutomation.OPCItem
	
	Dim sItemName(ITEMMAX) As String 'Registered item name array
	Dim cH(ITEMMAX) As Integer 'Registered client handle array
	Dim sH(ITEMMAX) As Integer 'Registered server handle array
	Dim oVal(ITEMMAX) As Object 'Member array of item values
	Dim dTime(ITEMMAX) As Date 'Member array of item update time
	Dim wQuality(ITEMMAX) As Short 'Member array of item attribute
	
	''' <summary>
	''' Decides whether btnConnect_Click connects or disconnects, and whether Form1_Closed must
	''' disconnect first.
	''' </summary>
	Dim bConnect As Boolean 'Flag of OPC Server connection status
	
	'Variables for display control
	Dim txtItemName(ITEMMAX - 1) As System.Windows.Forms.TextBox
	''' <summary>
	''' Upper bound ITEMMAX - 1 gives eight rows indexed 0 to 7, so row I - 1 shows item I.
	''' </summary>
	Dim txtValue(ITEMMAX - 1) As System.Windows.Forms.TextBox
	Dim txtTime(ITEMMAX - 1) As System.Windows.Forms.TextBox
	Dim txtQuality(ITEMMAX - 1) As System.Windows.Forms.TextBox
	
	Const VAL_CTRL_SPACE As Integer = 8 'Space interval of control
	Const VAL_CTRL_TOP As Integer = 192 'Number of row for control placement
	Const VAL_CTRL_LEFT As Integer = 16 'Number of column for control placement
	Const VAL_ITEMNAME_HEIGHT As Integer = 24 'Height of item name control
	Const VAL_ITEMNAME_WIDTH As Integer = 88 'Width of item name control
	Const VAL_VALUE_HEIGHT As Integer = 24 'Height of value control
	Const VAL_VALUE_WIDTH As Integer = 48 'Width of value control
	Const VAL_TIME_HEIGHT As Integer = 24 'Height of date/time control
	Const VAL_TIME_WIDTH As Integer = 128 'Width of date/time control
	Const VAL_QUALITY_HEIGHT As Integer = 24 'Height of quality control
	Const VAL_QUALITY_WIDTH As Integer = 40 'Width of quality control
	
	Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim I As Integer
		
		'Control generation
		For I = 0 To ITEMMAX - 1
			txtItemName(I) = New TextBox
			txtItemName(I).AutoSize = False
			' Rows stack downward one control height plus one gap apart: row 2 sits at 192 + (24 +
			' 8) * 2 = 256.
			txtItemName(I).Top = VAL_CTRL_TOP + (VAL_ITEMNAME_HEIGHT + VAL_CTRL_SPACE) * I
			txtItemName(I).Left = VAL_CTRL_LEFT
			txtItemName(I).Height = VAL_ITEMNAME_HEIGHT
			txtItemName(I).Width = VAL_ITEMNAME_WIDTH
			Me.Controls.Add(txtItemName(I))
			
			txtValue(I) = New TextBox
			txtValue(I).AutoSize = False
			txtValue(I).Top = VAL_CTRL_TOP + (VAL_VALUE_HEIGHT + VAL_CTRL_SPACE) * I
			txtValue(I).Left = VAL_CTRL_LEFT + VAL_ITEMNAME_WIDTH + VAL_CTRL_SPACE
			txtValue(I).Height = VAL_VALUE_HEIGHT
			txtValue(I).Width = VAL_VALUE_WIDTH
			Me.Controls.Add(txtValue(I))
			
			txtTime(I) = New TextBox
			txtTime(I).AutoSize = False
			txtTime(I).Top = VAL_CTRL_TOP + (VAL_TIME_HEIGHT + VAL_CTRL_SPACE) * I
			' Each column starts after the widths and gaps of the columns before it: 16 + 88 + 8 +
			' 48 + 8 = 168.
			txtTime(I).Left = VAL_CTRL_LEFT + VAL_ITEMNAME_WIDTH + VAL_CTRL_SPACE + VAL_VALUE_WIDTH + VAL_CTRL_SPACE
			txtTime(I).Height = VAL_TIME_HEIGHT
			txtTime(I).Width = VAL_TIME_WIDTH
			Me.Controls.Add(txtTime(I))
			
			txtQuality(I) = New TextBox
			txtQuality(I).AutoSize = False
			txtQuality(I).Top = VAL_CTRL_TOP + (VAL_QUALITY_HEIGHT + VAL_CTRL_SPACE) * I
			' 168 + 128 + 8 = 304, the right edge of the time column plus one gap.
			txtQuality(I).Left = VAL_CTRL_LEFT + VAL_ITEMNAME_WIDTH + VAL_CTRL_SPACE + VAL_VALUE_WIDTH + VAL_CTRL_SPACE + VAL_TIME_WIDTH + VAL_CTRL_SPACE
			txtQuality(I).Height = VAL_QUALITY_HEIGHT
			txtQuality(I).Width = VAL_QUALITY_WIDTH
			Me.Controls.Add(txtQuality(I))
		Next I
		
		'Read initial information
		Try
			' Reads the format Form1_Closed writes: server name, update rate, then up to eight
			' item names. A missing file raises an exception and falls through to the defaults
			' below.
			FileOpen(1, STR_OPC_INI, OpenMode.Input)
			Input(1, txtSvrName.Text)
			Input(1, txtUpdateRate.Text)
			
			For I = 0 To ITEMMAX - 1
				' A short file stops early and leaves the remaining item name rows empty.
				If (EOF(1)) Then
					Exit For
				Else
					Input(1, txtItemName(I).Text)
				End If
			Next I
			FileClose(1)
		Catch ex As Exception
			' Defaults for any failure while reading. They overwrite whatever fields were read
			' before the error.
			txtSvrName.Text = "ServerProva.Melsec"
			txtUpdateRate.Text = "1000"
			For I = 1 To ITEMMAX
				' Format(I, "") yields "1" to "8", giving names Device1.D1 to Device1.D8.
				txtItemName(I - 1).Text = "Device1.D" & Format(I, "")
			Next I
			' Closes the file if the exception happened after it was opened.
			FileClose(1)
		End Try
	End Sub
	
	Private Sub Form1_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		Dim I As Short
		'If connected to server, disconnect from server
		If bConnect Then
			' With bConnect True the click handler takes its disconnect branch.
			btnConnect_Click(btnConnect, New System.EventArgs())
		End If
		'Save last settings
        FileOpen(1, STR_OPC_INI, OpenMode.Output)
        ' One value per line, in the order Form1_Load reads them back.
        PrintLine(1, txtSvrName.Text)
        PrintLine(1, txtUpdateRate.Text)
        For I = 1 To ITEMMAX
            PrintLine(1, txtItemName(I - 1).Text)
        Next I
        FileClose(1)
	End Sub
	
	Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
		Dim I As Integer
		Dim svHandle As System.Array
		Dim svErrors As System.Array
		
		' Both connect and disconnect require valid inputs. While connected these text boxes are
		' disabled, so they cannot become invalid.
		If txtSvrName.Text = "" Then
			MsgBox("Server Name is not registed.")
		ElseIf Not IsNumeric(txtUpdateRate.Text) Then 
			MsgBox("Update Rate is unsuitable.")
		Else
			If Not bConnect Then
				' Connection order: create the server object, connect, take its group collection,
				' then add the single group the rest of the form uses.
				OPCMyServer = New OPCServer()
				OPCMyServer.Connect(txtSvrName.Text, "")
				OPCMyGroups = OPCMyServer.OPCGroups
				OPCMyGroup = OPCMyGroups.Add("Group1")
				' The IsNumeric check above means Val returns a number; "1000" becomes 1000.
				OPCMyGroup.UpdateRate = CInt(Val(txtUpdateRate.Text))
				' The group starts inactive and unsubscribed, so no DataChange events fire until
				' btnAdvise_Click activates it.
				OPCMyGroup.IsActive = False
				OPCMyGroup.IsSubscribed = OPCMyGroup.IsActive
                OPCMyItems = OPCMyGroup.OPCItems

                For I = 1 To ITEMMAX
                    '============================================================
                    'sItemName, cH, sH are used as 1-based arrays.
                    'Therefore, index 0 is not used in this program.
                    sItemName(I) = txtItemName(I - 1).Text
                    ' Client handle equals the array slot. This is what lets DataChange and read
                    ' results land in oVal(I), dTime(I) and wQuality(I).
                    cH(I) = I
                   
                Next I
                '=============================================================
                OPCMyItems.AddItems(ITEMMAX, sItemName, cH, svHandle, svErrors)
                ' AddItems returns 1-based handle and error arrays. An error of 0 means success.
                ' Any other value shows a message and leaves sH(I) unchanged.
                For I = 1 To ITEMMAX
                    If svErrors(I) = 0 Then
                        sH(I) = svHandle(I)
                    Else
                        MsgBox("Registing Items is failed : " & sItemName(I))
                    End If
                Next I
				bConnect = True
				txtSvrName.Enabled = False
                txtUpdateRate.Enabled = False
				btnConnect.Text = "Disconnect"
				btnAdvise.Enabled = True
				btnAdvise.Text = "Advise"
				btnRead.Enabled = True
				btnWrite.Enabled = True
				btnAsyncRead.Enabled = False
				btnAsyncWrite.Enabled = False
				For I = 1 To ITEMMAX
					txtItemName(I - 1).Enabled = False
				Next I
				' Fills the value, time and quality rows straight after connecting.
				Call btnRead_Click(btnRead, New System.EventArgs())
			Else
				' Teardown runs in reverse order: deactivate the group, remove it by its server
				' handle, drop every reference, then disconnect.
				OPCMyGroup.IsActive = False
                OPCMyGroups.Remove(OPCMyGroup.ServerHandle)
                OPCMyItems = Nothing
				OPCMyItem = Nothing
				OPCMyGroups = Nothing
				OPCMyGroup = Nothing
				OPCMyServer.Disconnect()
				OPCMyServer = Nothing
				' Forces a collection so the dropped COM wrapper objects can be released without
				' waiting for the collector.
				GC.Collect()
				bConnect = False
				txtSvrName.Enabled = True
                txtUpdateRate.Enabled = True
				btnConnect.Text = "Connect"
				btnAdvise.Enabled = False
				btnRead.Enabled = False
				btnWrite.Enabled = False
				btnAsyncRead.Enabled = False
				btnAsyncWrite.Enabled = False
				For I = 1 To ITEMMAX
					txtItemName(I - 1).Enabled = True
				Next I
			End If
		End If
	End Sub
	
	Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
		Dim Item As OPCItem
		
		For	Each Item In  OPCMyGroup.OPCItems
            ' OPCDevice asks the server to read the device itself rather than return its cached
            ' value.
            Item.Read(OPCDataSource.OPCDevice)
            ' Stores each result by the item's client handle, so the order the collection
            ' enumerates items in does not matter.
            oVal(Item.ClientHandle) = Item.Value
            dTime(Item.ClientHandle) = Item.TimeStamp
            wQuality(Item.ClientHandle) = Item.Quality
		Next Item
		Item = Nothing
		
		Call Copy(COPY_DIR.MEM_TO_DISP)
	End Sub
	
	Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
		Dim ErrorList As System.Array
		'Update the contents of the variable oVal()
        Call Copy(COPY_DIR.DISP_TO_MEM)
        ' Copy has just loaded oVal with the text box strings. sH and oVal are passed as 1-based
        ' arrays with ITEMMAX entries.
        OPCMyGroup.SyncWrite(ITEMMAX, sH, oVal, ErrorList)
	End Sub
	
	Private Sub btnAdvise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvise.Click
		'Toggle of advice start/stop
		OPCMyGroup.IsActive = Not OPCMyGroup.IsActive
		' IsSubscribed follows IsActive, so DataChange events flow exactly while the group is
		' active.
		OPCMyGroup.IsSubscribed = OPCMyGroup.IsActive
		If OPCMyGroup.IsActive Then
			btnAdvise.Text = "Unadvise"
			btnAsyncRead.Enabled = True
			btnAsyncWrite.Enabled = True
			Call btnRead_Click(btnRead, New System.EventArgs())
		Else
			btnAdvise.Text = "Advise"
			btnAsyncRead.Enabled = False
			btnAsyncWrite.Enabled = False
		End If
	End Sub
	
	Private Sub btnAsyncRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAsyncRead.Click
        Dim ErrorList As System.Array
		Dim Cancel As Integer
		' Static keeps the counter across clicks, so the first read sends 1001 and the next 1002.
		' Writes count from 2001.
		Static TransactionID As Integer = 1000
		
		TransactionID = TransactionID + 1
        ' Results arrive later in OPCMyGroup_AsyncReadComplete.
        OPCMyGroup.AsyncRead(ITEMMAX, sH, ErrorList, TransactionID, Cancel)
	End Sub
	
	Private Sub btnAsyncWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAsyncWrite.Click
        Dim ErrorList As System.Array
		Dim Cancel As Integer
		Static TransactionID As Integer = 2000
		
		' Loads the current text box contents into oVal before sending.
		Call Copy(COPY_DIR.DISP_TO_MEM)
		
		TransactionID = TransactionID + 1
        OPCMyGroup.AsyncWrite(ITEMMAX, sH, oVal, ErrorList, TransactionID, Cancel)
	End Sub
	
	''' <summary>
	''' Called only while the group is subscribed. NumItems can be fewer than ITEMMAX. If only item
	''' 3 changed, NumItems is 1 and ClientHandles(1) is 3, so only slot 3 is updated. Copy still
	''' redraws every row.
	''' </summary>
	Private Sub OPCMyGroup_DataChange(ByVal TransactionID As Integer, ByVal NumItems As Integer, ByRef ClientHandles As System.Array, ByRef ItemValues As System.Array, ByRef Qualities As System.Array, ByRef TimeStamps As System.Array) Handles OPCMyGroup.DataChange
		Dim I As Integer
		
		'Update the contents of the variable oVal()
		For I = 1 To NumItems
			oVal(ClientHandles(I)) = ItemValues(I)
			dTime(ClientHandles(I)) = TimeStamps(I)
			wQuality(ClientHandles(I)) = Qualities(I)
		Next I
		
		Call Copy(COPY_DIR.MEM_TO_DISP)
	End Sub
	
	''' <summary>
	''' Same update as DataChange, for results of btnAsyncRead_Click. The Errors array is not
	''' examined.
	''' </summary>
	Private Sub OPCMyGroup_AsyncReadComplete(ByVal TransactionID As Integer, ByVal NumItems As Integer, ByRef ClientHandles As System.Array, ByRef ItemValues As System.Array, ByRef Qualities As System.Array, ByRef TimeStamps As System.Array, ByRef Errors As System.Array) Handles OPCMyGroup.AsyncReadComplete
		Dim I As Integer
		
		'Update the contents of the variable oVal()
		For I = 1 To NumItems
			oVal(ClientHandles(I)) = ItemValues(I)
			dTime(ClientHandles(I)) = TimeStamps(I)
			wQuality(ClientHandles(I)) = Qualities(I)
		Next I
		
		Call Copy(COPY_DIR.MEM_TO_DISP)
	End Sub
	
	Private Sub OPCMyGroup_AsyncWriteComplete(ByVal TransactionID As Integer, ByVal NumItems As Integer, ByRef ClientHandles As System.Array, ByRef Errors As System.Array) Handles OPCMyGroup.AsyncWriteComplete
		
	End Sub
	
	
	Private Sub OPCMyGroup_AsyncCancelComplete(ByVal CancelID As Integer) Handles OPCMyGroup.AsyncCancelComplete
		
	End Sub
	
	Enum COPY_DIR
		DISP_TO_MEM
		MEM_TO_DISP
	End Enum
	
	''' <summary>
	''' DISP_TO_MEM takes value text as strings. It replaces times and qualities only when the text
	''' parses, and otherwise keeps the previous entry. MEM_TO_DISP shows times in local time.
	''' </summary>
	Private Sub Copy(ByVal Direction As COPY_DIR)
		Dim I As Integer
		
		Select Case Direction
			Case COPY_DIR.DISP_TO_MEM
				For I = 1 To ITEMMAX
					oVal(I) = txtValue(I - 1).Text
					If IsDate(txtTime(I - 1).Text) Then
						dTime(I) = CDate(txtTime(I - 1).Text)
						' Stored times are kept in UTC, matching ToLocalTime when they are shown
						' again.
						dTime(I) = dTime(I).ToUniversalTime()
					End If
					If IsNumeric(txtQuality(I - 1).Text) Then
						wQuality(I) = CShort(txtQuality(I - 1).Text)
					End If
				Next I
			Case COPY_DIR.MEM_TO_DISP
				For I = 1 To ITEMMAX
					' Slots never read hold Nothing, which CStr shows as an empty string.
					txtValue(I - 1).Text = CStr(oVal(I))
					' ToLocalTime treats a Date of unspecified kind as UTC, so server timestamps
					' are displayed as UTC converted to local time.
					txtTime(I - 1).Text = dTime(I).ToLocalTime.ToString()
					txtQuality(I - 1).Text = wQuality(I).ToString()
				Next I
		End Select
	End Sub
End Class
