' Edits a keyword set through two child keyword controls, one for target keywords and one for
' exception keywords, on two tab pages whose captions are exposed as properties. Initialize and
' ApplyTempConfig pass the same configuration to both children, each with its own half of the
' KeywordSet. GetKeywordSetInfo builds the set back up from both children.
Imports JALMERIX.Config
Imports System.ComponentModel

''' <summary>
''' キーワードセット設定画面主要部品
''' </summary>
Partial Friend Class UC_Config_KeywordSet


    ''' <summary>
    ''' 対象キーワードタブの名称を取得・設定します。
    ''' </summary>
    <Category("カスタム")> _
    <Description("対象タブの名称")> _
    <DefaultValue(GetType(String), "対象")> _
    Public Property TabPageCaption_Target() As String
        Get
            ' The caption is held only by the tab page, so this returns whatever text the page
            ' shows.
            Return Me.TabPage1.Text
        End Get
        Set(ByVal value As String)
            Me.TabPage1.Text = value
        End Set
    End Property
    ''' <summary>
    ''' 例外キーワードタブの名称を取得・設定します。
    ''' </summary>
    <Category("カスタム")> _
    <Description("例外タブの名称")> _
    <DefaultValue(GetType(String), "例外")> _
    Public Property TabPageCaption_Exception() As String
        Get
            Return Me.TabPage2.Text
        End Get
        Set(ByVal value As String)
            Me.TabPage2.Text = value
        End Set
    End Property

    ''' <summary>
    ''' コントロールを初期化します。
    ''' </summary>
    Friend Sub Initialize(ByVal configInfo As Config.ConfigInfo, ByVal keywordSet As KeywordSet)


        ' Both children get the same configInfo, but the filter control gets only TargetKeywords
        ' and the exception control only ExceptKeywords.
        UC_Config_Keyword_Filter.Initialize(configInfo, keywordSet.TargetKeywords)
        UC_Config_Keyword_Exception.Initialize(configInfo, keywordSet.ExceptKeywords)

    End Sub
    ''' <summary>
    ''' 一時設定から設定をロードします。
    ''' </summary>
    Friend Sub ApplyTempConfig(ByVal configInfo As Config.ConfigInfo, ByVal keywordSet As KeywordSet)

        UC_Config_Keyword_Filter.ApplyTempConfig(configInfo, keywordSet.TargetKeywords)
        UC_Config_Keyword_Exception.ApplyTempConfig(configInfo, keywordSet.ExceptKeywords)

    End Sub
    ''' <summary>
    ''' 現在の設定値から情報を取得します。
    ''' </summary>
    Friend Function GetKeywordSetInfo() As KeywordSet
        ' A new KeywordSet is built on each call from what the two children return at that moment.
        Dim info As New KeywordSet
        info.TargetKeywords = UC_Config_Keyword_Filter.GetKeywordInfo
        info.ExceptKeywords = UC_Config_Keyword_Exception.GetKeywordInfo
        Return info
    End Function
End Class
