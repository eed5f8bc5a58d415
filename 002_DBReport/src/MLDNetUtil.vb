' Supplies localized strings and message boxes from .resources data, using a culture chosen by a
' settings file. MLInit must run first. It reads the TargetCultureInfo entry of the ML section,
' applies the culture to the current thread, and opens two ResourceManagers, one for text and one
' for message boxes. It then opens a ResourceSet for each, and all four objects are kept in shared
' fields. MLText and MLMsgBox read from those shared sets, and MLClose closes and releases them.
' Failures are reported through the shared IsError and ErrorMsg fields and, unless boxes are
' disabled, through clsOutputGateWayUtil.Output.
Option Explicit On

Imports System

Imports System.Resources
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Reflection

Imports Microsoft.VisualBasic

Public Class MLDNetUtil
    ''' <summary>
    ''' The "If DisableMsgBox" tests convert this value to Boolean. No (-1) becomes True and shows
    ''' messages, while Yes (0) becomes False and suppresses them.
    ''' </summary>
    Public Enum clsDisableMsgBox As Integer
        Yes = 0
        No = -1
    End Enum

    ''' <summary>
    ''' The default is No, so error boxes and MLMsgBox boxes are shown unless a caller sets Yes.
    ''' </summary>
    Public Shared DisableMsgBox As clsDisableMsgBox = clsDisableMsgBox.No

    ''' <summary>
    ''' Reset by MLInit, MLText, OpenResourceSet and both OpenResourceManager functions, so it
    ''' reflects only the most recent of those calls. MLMsgBox does not touch it.
    ''' </summary>
    Public Shared IsError As Boolean

    Public Shared ErrorMsg As String

    Public Shared mAppName As String
    ''' <summary>
    ''' Because these fields are Shared, one culture serves the whole process. MLText and MLMsgBox
    ''' use the sets without a Nothing check, so calling them before MLInit or after MLClose raises
    ''' NullReferenceException.
    ''' </summary>
    Public Shared mRMMLText As ResourceManager
    Public Shared mResourceSetMLText As ResourceSet
    Public Shared mRMMLMsgBox As ResourceManager
    Public Shared mResourceSetMLMsgBox As ResourceSet


''10.多國語text欄的多行符號
''Overview:
''   這個符號用在 MLDNetUtil.MLMsgBox()的tmpMsgBoxContentKey參數所指定的內容文字中
''   來顯示多行內容文字
    Public Shared mMLMsgBoxContentLineFeedDelimiter As String = "\n"

''0.初始化函式
''Syntax
''tmpAppName (String)應用程式名稱
''tmpSettingFilePath(String)應用程式的設定檔(.SET)所在路徑
''tmpMLTextResourceBaseName(String)MLText的Resource檔的BaseName
''tmpMLMsgBoxResourceBaseName(String)MLMsgBox的Resource檔的BaseName
''tmpResourceDir as String :Resource目錄，檔系統等級的目錄名稱，預設值“.”表示應用程式目錄
    Public Shared Sub MLInit(ByVal tmpAppName As String, ByVal tmpSettingFilePath As String, ByVal tmpMLTextResourceBaseName As String, ByVal tmpMLMsgBoxResourceBaseName As String, Optional ByVal tmpResourceDir As String = ".")
        ' The culture is resolved in this order. A valid TargetCultureInfo value from the settings
        ' file is used first. Otherwise the thread's current culture is used: when the file is
        ' missing, when the value is empty, when it is AUTO in any letter case, or when the name
        ' is invalid.
        Dim mExceptionMsg As String
        Dim mSettingDNetUtil As New SettingDNetUtil
        Dim mSettingFilePath As String
        Dim mSettingContentStr As String
        Dim mStrTxtAryDNetUtil As New StrTxtAryDNetUtil
        Dim mTargetCultureInfoStr As String
        Dim mCultureInfo As CultureInfo = Nothing
        Dim mException As Exception
        mExceptionMsg = Strings.Space(0)

        mAppName = tmpAppName

        ''1.設定語系
        mSettingFilePath = tmpSettingFilePath

        mExceptionMsg = ""
        ErrorMsg = ""
        ' Clearing the error state first means a failure reported later in this call comes only
        ' from this call.
        IsError = False

        If File.Exists(mSettingFilePath) Then
            mSettingContentStr = mStrTxtAryDNetUtil.txt2str(mSettingFilePath)
            ' Looks up the key TargetCultureInfo in section ML of the file text, with an empty
            ' default when the key is absent.
            mTargetCultureInfoStr = mSettingDNetUtil.ReadSettingString _
                                        (mSettingContentStr, "ML", "TargetCultureInfo", Strings.Space(0))

            If mTargetCultureInfoStr.Length > 0 Then
                If UCase(mTargetCultureInfoStr) = "AUTO" Then
                    mCultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
                Else
                    Try
                        ' An invalid culture name leaves mCultureInfo Nothing, so the current
                        ' culture is used below. The resources are still opened for it.
                        mCultureInfo = New Globalization.CultureInfo(mTargetCultureInfoStr)
                    Catch mException
                        IsError = False
                        mExceptionMsg = "Construct Target CultureInfo object failed!" & vbNewLine & _
                                        "Invaled TargetCultureInfo [" & mTargetCultureInfoStr & _
                                        "] defined in the .SET file." & vbNewLine & _
                                        "The cultureinfo of application is defined by Control Panel." & vbNewLine & _
                                        "Error:" & Err.Description

                        IsError = True
                        ErrorMsg = ""
                        ErrorMsg = mExceptionMsg
                        If DisableMsgBox Then
                            clsOutputGateWayUtil.Output(mExceptionMsg, MsgBoxStyle.Critical, "MLDNetUtil.MLInit()")
                        End If
                    End Try
                End If
            Else
                mCultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
            End If
        End If

        If mCultureInfo Is Nothing Then
            mCultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        End If

        ' A neutral culture such as "zh" cannot be assigned to CurrentCulture. The neutral branch
        ' reports an error, but the resources are still opened.
        If Not mCultureInfo.IsNeutralCulture Then
            Try
                ' Setting CurrentCulture also changes number and date formatting on this thread
                ' for the rest of the run, not only resource lookup.
                System.Threading.Thread.CurrentThread.CurrentCulture = mCultureInfo
            Catch mException
                IsError = False
                mExceptionMsg = "Set CurrentThread.CurrentCultrue failed!" & vbNewLine & _
                                "The target cultureinfo is [" & mCultureInfo.Name & "]" & vbNewLine & _
                                "CurrentThread.CurrentCultrue=" & System.Threading.Thread.CurrentThread.CurrentCulture.Name & _
                                "Error:" & Err.Description
                IsError = True
                ErrorMsg = ""
                ErrorMsg = mExceptionMsg
                If DisableMsgBox Then
                    clsOutputGateWayUtil.Output(mExceptionMsg, MsgBoxStyle.Critical, "MLDNetUtil.MLInit()")
                End If
            End Try
        Else
            IsError = False
            mExceptionMsg = "Can not set a neutral cultureinfo to CurrentThread.CurrentCulture!" & vbNewLine & _
                            "The cultureinfo[" & mCultureInfo.Name & "] is a neutral culture." & vbNewLine & _
                            "CurrentThread.CurrentCultrue[" & System.Threading.Thread.CurrentThread.CurrentCulture.Name & _
                             "] did not change."
            IsError = True
            ErrorMsg = ""
            ErrorMsg = mExceptionMsg
            If DisableMsgBox Then
                clsOutputGateWayUtil.Output(mExceptionMsg, MsgBoxStyle.Critical, "MLDNetUtil.MLInit()")
            End If
        End If

        Try
            ' CurrentUICulture is set even for a neutral culture. The ResourceSets below are
            ' opened with mCultureInfo directly, not with this thread value.
            System.Threading.Thread.CurrentThread.CurrentUICulture = mCultureInfo
        Catch mException
            IsError = False
            mExceptionMsg = "Set CurrentThread.CurrentUICultrue failed!" & vbNewLine & _
                            "The target cultureinfo is [" & mCultureInfo.Name & "]" & vbNewLine & _
                            "CurrentThread.CurrentUICultrue=" & System.Threading.Thread.CurrentThread.CurrentUICulture.Name & _
                            "Error:" & Err.Description
            IsError = True
            ErrorMsg = ""
            ErrorMsg = mExceptionMsg
            If DisableMsgBox Then
                clsOutputGateWayUtil.Output(mExceptionMsg, MsgBoxStyle.Critical, "MLDNetUtil.MLInit()")
            End If
        End Try

        ''Step2:Open ResourceManager
        mRMMLText = Nothing
        mRMMLMsgBox = Nothing

        ' Sets left from an earlier MLInit are dropped here, not closed; closing them is MLClose's
        ' job.
        mResourceSetMLText = Nothing
        mResourceSetMLMsgBox = Nothing

        ' An earlier culture error has already been reported, and the resources are opened for
        ' the fallback culture.
        ' "." loads resources embedded in this assembly. Any other value is a directory
        ' holding loose .resources files.
        If tmpResourceDir = "." Then
            mRMMLText = OpenResourceManagerForAP(tmpMLTextResourceBaseName)
            If Not IsError Then mRMMLMsgBox = OpenResourceManagerForAP(tmpMLMsgBoxResourceBaseName)
        Else
            mRMMLText = OpenResourceManagerForWeb(tmpMLTextResourceBaseName, tmpResourceDir)
            If Not IsError Then mRMMLMsgBox = OpenResourceManagerForWeb(tmpMLMsgBoxResourceBaseName, tmpResourceDir)
        End If
        ' Each Open* function clears IsError on entry, so the second call of each pair runs only
        ' when the first succeeded.
        If Not IsError Then
            ' Both sets are requested for the same culture, but each falls back through parent
            ' cultures on its own. Text may therefore come from a fr-FR file while message boxes
            ' come from neutral resources, if only the text has an fr-FR file.
            mResourceSetMLText = OpenResourceSet(mRMMLText, mCultureInfo)
            If Not IsError Then mResourceSetMLMsgBox = OpenResourceSet(mRMMLMsgBox, mCultureInfo)
        End If


    End Sub
    ''4.關閉函式
    ''Syntax
    ''Nothing
    Public Shared Sub MLClose()
        ''Step1--Close ResourceSet
        If mResourceSetMLText IsNot Nothing Then mResourceSetMLText.Close()
        ' The sets are closed before their managers release resources. After this, MLInit must run
        ' again before MLText or MLMsgBox can be used.
        mResourceSetMLText = Nothing
        If mResourceSetMLMsgBox IsNot Nothing Then mResourceSetMLMsgBox.Close()
        mResourceSetMLMsgBox = Nothing
        ''Step2--Clear ResourceMaanger
        If mRMMLText IsNot Nothing Then mRMMLText.ReleaseAllResources()
        mRMMLText = Nothing
        If mRMMLMsgBox IsNot Nothing Then mRMMLMsgBox.ReleaseAllResources()
        mRMMLMsgBox = Nothing
    End Sub
    ''1.取出多國語字串函式
    ''Overview
    '' 此函式使用於取出多國語text欄的字串，不含多國語訊息框的資料。
    ''Snytax
    ''tmpKey (String)多國語文字的KEY值
    ''tmpbAllowEmpty(Boolean)True表示KEY值找不到的時候，傳回空字串。
    ''           False表示KEY值找不到的時候，丟出警告訊息、傳回警告字串。
    ''Return (String)對應KEY值的多國語text欄的字串
    ''Throw (Exception)一般E/P例外

    Public Shared Function MLText(ByVal tmpKey As String, Optional ByVal tmpbAllowEmpty As Boolean = False) As String
        ' Looks up tmpKey in the text ResourceSet only. That set belongs to one culture, so a key
        ' missing from that culture's file is not searched for in its parent's file. With
        ' tmpbAllowEmpty True, a missing key yields Nothing and IsError stays False. With False, a
        ' missing or empty value sets IsError and ErrorMsg and may show a box, but the looked-up
        ' value (Nothing or "") is still returned.
        Dim mExceptionMsg As String
        mExceptionMsg = ""
        ErrorMsg = ""
        IsError = False
        Dim mRetValueStr As String
        ' ResourceSet.GetString matches the key case-sensitively here and throws
        ' InvalidOperationException if the key names a resource that is not a string.
        mRetValueStr = mResourceSetMLText.GetString(tmpKey)
        Dim mbKeyvalueIsEmpty As Boolean
        If Not tmpbAllowEmpty Then
            mbKeyvalueIsEmpty = False
            If mRetValueStr Is Nothing Then
                mbKeyvalueIsEmpty = True
            ElseIf mRetValueStr.Length <= 0 Then
                mbKeyvalueIsEmpty = True
            End If

            If mbKeyvalueIsEmpty Then
                IsError = False
                mExceptionMsg = "Warning: Multi-language string [" & tmpKey & _
                            "] not defined in the resource file!"
                IsError = True
                ErrorMsg = ""
                ErrorMsg = mExceptionMsg
                If DisableMsgBox Then
                    clsOutputGateWayUtil.Output(mExceptionMsg, MsgBoxStyle.Critical, "MLDNetUtil.MLInit()")
                End If
            End If
        End If

        MLText = mRetValueStr
    End Function
    ''2.顯示多國語訊息框的函式
    ''Syntax
    ''tmpMsgBoxStyle(MsgBoxStyle)按鈕樣式，請參閱MSDN VB.NET MsgBox() 函式說明。
    ''tmpMsgBoxContentKey(String)MLMsgBox的Resource檔的Key值.
    ''tmpMsgBoxResult(MsgBoxResult)顯示多國語訊息框的回傳值，請參閱MSDN VB.NET MsgBox() 函式說明。
    ''tmpaArgument() as Object多國語訊息框Content的參數Array，以"{Nth}"格式
    ''  MLDNetUtil.MLMsgBox()函式會使用System.String.Format(MsgBoxContentValue,tmpaArgument)
    ''Return Boolean(True/False)
    ''Throw (Exception)一般E/P例外
    Public Shared Function MLMsgBox(ByVal tmpMsgBoxStyle As MsgBoxStyle, ByVal tmpMsgBoxContentKey As String, _
                         ByRef tmpMsgBoxResult As MsgBoxResult, ByVal ParamArray tmpaArgument() As Object) As Boolean

        ' Message box resource text has the layout "title\nline1\nline2". The first segment
        ' becomes the caption and the remaining segments become the body.
        Dim mRetValueBln As Boolean = Nothing
        Dim mMsgBoxTitleValue As String
        Dim mMsgBoxContentValue As String
        Dim mbExceptionMsgIsEmpty As Boolean
        Dim mMsgBoxTitleColorNameAry As String() = New String() {"Blue", "Yellow"}
        Dim i As Integer
        Dim mMsgBoxTitleStr As String
        Dim mMsgBoxContentStr As String
        Dim mMsgBoxContentLineAry As String()

        mMsgBoxContentStr = Strings.Space(0)
        mMsgBoxTitleStr = Strings.Space(0)

        ''Step1.Get application title string and banner color
        mMsgBoxContentValue = mResourceSetMLMsgBox.GetString(tmpMsgBoxContentKey)

        mbExceptionMsgIsEmpty = False

        If mMsgBoxContentValue Is Nothing Then
            mbExceptionMsgIsEmpty = True
        ElseIf mMsgBoxContentValue.Length <= 0 Then
            mbExceptionMsgIsEmpty = True
        End If

        ' When the key has no text, the key itself is shown as the content with a dump of the
        ' arguments. Example: key "ERR01" with argument 3 shows "ERR01", a rule of equals signs,
        ' then "Arg[0]:3" under the title "MLDNetUtil.MLMsgBox()".
        If mbExceptionMsgIsEmpty Then
            mMsgBoxContentStr = tmpMsgBoxContentKey
            If tmpaArgument.Length > 0 Then
                mMsgBoxContentStr = mMsgBoxContentStr & vbNewLine
                mMsgBoxContentStr += "================================" & vbNewLine
                For i = 0 To tmpaArgument.Length - 1
                    mMsgBoxContentStr &= "Arg[" & i & "]" & ":" & tmpaArgument(i) & vbNewLine
                Next
            End If

            mMsgBoxTitleStr = "MLDNetUtil.MLMsgBox()"
        Else
            ' Placeholders such as {0} are filled from tmpaArgument before the split, so an
            ' argument that contains the \n marker adds lines. A placeholder index at or beyond
            ' the argument count, or a stray brace, raises FormatException.
            mMsgBoxContentValue = String.Format(mMsgBoxContentValue, tmpaArgument)
            ' The marker is the two characters backslash and n, because VB strings have no escape
            ' sequences, so resource text writes it literally. Example: "Save\nFile {0} saved"
            ' with "a.txt" gives the title "Save" and the body "File a.txt saved".
            mMsgBoxContentValue = mMsgBoxContentValue.Replace(mMLMsgBoxContentLineFeedDelimiter, vbCr)
            mMsgBoxContentLineAry = mMsgBoxContentValue.Split(vbCr)
            If mMsgBoxContentLineAry.Length >= 0 Then
                mMsgBoxTitleStr = mMsgBoxContentLineAry(0)
            End If
            If mMsgBoxContentLineAry.Length >= 1 Then
                mMsgBoxContentStr = Strings.Space(0)
                ' Body lines are rejoined with vbNewLine, so every line, including the last, ends
                ' with a line break. Text without any marker gives a title and an empty body.
                For i = 1 To mMsgBoxContentLineAry.Length - 1
                    mMsgBoxContentStr = mMsgBoxContentStr & mMsgBoxContentLineAry(i) & vbNewLine
                Next
            End If
        End If
        ' tmpMsgBoxResult is written only when the box is shown. When boxes are disabled, the
        ' caller's value is left unchanged.
        If DisableMsgBox Then
            tmpMsgBoxResult = MsgBox(mMsgBoxContentStr, tmpMsgBoxStyle, mMsgBoxTitleStr)
        End If
        Return mRetValueBln
    End Function
    ''7.開啟Resource Manager的函式

    ''Syntax
    ''Web查詢環境用(目前使用於MLDNetUtil.mLInit()函式內部)
    ''tmpResourceDir as String :Resource目錄，檔系統等級的目錄名稱，預設值“.”表示應用程式目錄
    Public Shared Function OpenResourceManagerForWeb(ByVal tmpResourceName As String, _
                                                     ByVal tmpResourceDir As String) As ResourceManager

        ' Builds a file-based ResourceManager over loose files in a directory. The checks below
        ' require <dir>\<name>.resources to exist; for example, directory Res and name MLText need
        ' Res\MLText.resources. Culture files such as MLText.fr-FR.resources in the same directory
        ' are picked up when a set is requested. Any failed check sets IsError and returns
        ' Nothing, which makes MLInit skip the remaining opens.
        Dim mRetValue As ResourceManager = Nothing
        Dim mResourceBaseName As String
        Dim mExceptionMsg As String
        Dim mExecutingAssembly As Assembly
        Dim mAssemblyfullName As String
        Dim mSimpleAssemblyName As String
        Dim mAssemblyFullNameAry() As String
        Dim mResourceDir As String
        Dim mResourceDirFileSpec As String
        IsError = False

        mExceptionMsg = Strings.Space(0)

        mExecutingAssembly = Assembly.GetExecutingAssembly()

        mAssemblyfullName = mExecutingAssembly.FullName

        mResourceDir = tmpResourceDir

        ''Note-->因為指定"ReferencedAssembliesDir"的時候會連.Exe檔名也加到FullName值內!
        ''所以ReferencedAssembliesDir不能使用!!

        ''改用單純用字串的分解方式
        mAssemblyFullNameAry = mAssemblyfullName.Split(CChar(","))
        If mAssemblyFullNameAry.Length > 0 Then
            mSimpleAssemblyName = mAssemblyFullNameAry(0)
        Else
            IsError = False
            mExceptionMsg = "Open resource manager failed!" & vbNewLine & _
                            "Invlaid assembly full name [" & mAssemblyfullName & "]"
            IsError = True
            ErrorMsg = ""
            ErrorMsg = mExceptionMsg

            If DisableMsgBox Then
                clsOutputGateWayUtil.Output(mExceptionMsg, MsgBoxStyle.Critical, "MLDNetUtil.OpenResourceManager()")
            End If

            Return Nothing
        End If

        IsError = False
        ErrorMsg = ""

        ' MLInit never passes "." to this function. Here "." maps to the process's current
        ' directory, which is not necessarily the executable's directory.
        If mResourceDir = "." Then ''表示目前應用程式目錄
            mResourceDir = CurDir()
        Else
            If FileIO.FileSystem.DirectoryExists(mResourceDir) = False Then
                IsError = False
                mExceptionMsg = "Open resource manager failed!" & vbNewLine & _
                                "The Directory isn't Exists. [" & mResourceDir & "]"
                IsError = True
                ErrorMsg = ""
                ErrorMsg = mExceptionMsg

                If DisableMsgBox Then
                    clsOutputGateWayUtil.Output(mExceptionMsg, MsgBoxStyle.Critical, "MLDNetUtil.OpenResourceManager()")
                End If

                Return Nothing
            End If
        End If

        mResourceDirFileSpec = mResourceDir & "\" & tmpResourceName & ".resources"

        If FileIO.FileSystem.FileExists(mResourceDirFileSpec) = False Then
            IsError = False
            mExceptionMsg = "Open resource manager failed!" & vbNewLine & _
                            "The Directory isn't Exists. [" & mResourceDir & "]"
            IsError = True
            ErrorMsg = ""
            ErrorMsg = mExceptionMsg

            If DisableMsgBox Then
                clsOutputGateWayUtil.Output(mExceptionMsg, MsgBoxStyle.Critical, "MLDNetUtil.OpenResourceManager()")
            End If

            Return Nothing
        End If

        mResourceBaseName = tmpResourceName

        Try
            ' No resource file is read at this point; the files are read when OpenResourceSet asks
            ' for a culture's set.
            mRetValue = ResourceManager.CreateFileBasedResourceManager(mResourceBaseName, tmpResourceDir, Nothing)
        Catch mException As Exception
            IsError = False
            mExceptionMsg = "Create ResourceManager objec failed!" & vbNewLine & _
                            "Resource base name=" & mResourceBaseName & vbNewLine & _
                            "Error:" & Err.Description
            IsError = True
            ErrorMsg = ""
            ErrorMsg = mExceptionMsg

            If DisableMsgBox Then
                clsOutputGateWayUtil.Output(mExceptionMsg, MsgBoxStyle.Critical, "MLDNetUtil.OpenresourceManager()")
            End If
            mRetValue = Nothing
        End Try

        Return mRetValue

    End Function

    ''本函式使用於一般的AP應用
    Public Shared Function OpenResourceManagerForAP(ByVal tmpResourceName As String) As ResourceManager

        ' Looks for resources embedded in the assembly that contains this class, under the
        ' manifest name <simple assembly name>.<tmpResourceName>. The simple name is the full
        ' name's text before the first comma, so with an assembly named DBReport, "MLText" becomes
        ' "DBReport.MLText". Embedded resources whose names begin with a different prefix are not
        ' found.
        Dim mRetValue As ResourceManager = Nothing
        Dim mResourceBaseName As String
        Dim mExceptionMsg As String
        Dim mExecutingAssembly As Assembly
        Dim mAssemblyfullName As String
        Dim mSimpleAssemblyName As String
        Dim mAssemblyFullNameAry() As String

        IsError = False

        mExceptionMsg = Strings.Space(0)

        mExecutingAssembly = Assembly.GetExecutingAssembly()

        mAssemblyfullName = mExecutingAssembly.FullName

        IsError = False
        ErrorMsg = ""

        ''Note-->因為指定"ReferencedAssembliesDir"的時候會連.Exe檔名也加到FullName值內!
        ''所以ReferencedAssembliesDir不能使用!!

        ''改用單純用字串的分解方式
        mAssemblyFullNameAry = mAssemblyfullName.Split(CChar(","))
        If mAssemblyFullNameAry.Length > 0 Then
            mSimpleAssemblyName = mAssemblyFullNameAry(0)
        Else
            IsError = False
            mExceptionMsg = "Open resource manager failed!" & vbNewLine & _
                            "Invlaid assembly full name [" & mAssemblyfullName & "]"
            IsError = True
            ErrorMsg = ""
            ErrorMsg = mExceptionMsg

            If DisableMsgBox Then
                clsOutputGateWayUtil.Output(mExceptionMsg, MsgBoxStyle.Critical, "MLDNetUtil.OpenResourceManager()")
            End If

            Return Nothing
        End If

        mResourceBaseName = mSimpleAssemblyName + "." + tmpResourceName

        Try
            ' The constructor does not check that the resource exists. A wrong base name shows up
            ' later, when OpenResourceSet reports a MissingManifestResourceException message.
            mRetValue = New ResourceManager(mResourceBaseName, mExecutingAssembly)
        Catch mException As Exception
            IsError = False
            mExceptionMsg = "Create ResourceManager objec failed!" & vbNewLine & _
                            "Resource base name=" & mResourceBaseName & vbNewLine & _
                            "Error:" & Err.Description
            IsError = True
            ErrorMsg = ""
            ErrorMsg = mExceptionMsg

            If DisableMsgBox Then
                clsOutputGateWayUtil.Output(mExceptionMsg, MsgBoxStyle.Critical, "MLDNetUtil.OpenresourceManager()")
            End If
        End Try

        Return mRetValue

    End Function
    ''8.開啟Resource Set的函式
    Public Shared Function OpenResourceSet(ByVal tmpResourceManager As ResourceManager, _
                                           ByVal tmpCultureInfo As CultureInfo) _
                                           As ResourceSet
        ' createIfNotExists True loads the set if it is not already cached, and tryParents True
        ' walks up the culture chain, for example fr-FR, then fr, then the invariant resources.
        ' The Catch path runs when none of those exist or when the manager is Nothing.
        Dim mRetValue As ResourceSet
        Dim mException As Exception
        Dim mExceptionMsg As String
        mExceptionMsg = ""
        ErrorMsg = ""
        IsError = False
        Try
            mRetValue = tmpResourceManager.GetResourceSet(tmpCultureInfo, True, True)
            Return mRetValue
        Catch mException
            IsError = False
            mExceptionMsg = "Get resource set failed!" & vbNewLine & _
                            "CultureInfo=" & tmpCultureInfo.ToString() & vbNewLine & _
                            "Error=" & mException.Message
            IsError = True
            ErrorMsg = ""
            ErrorMsg = mExceptionMsg
            If DisableMsgBox Then
                clsOutputGateWayUtil.Output(mExceptionMsg, MsgBoxStyle.Critical, "MLDNetUtil.OpenResoueceSet()")
            End If
            Return Nothing
        End Try
    End Function

End Class
