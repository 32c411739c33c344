''' <summary>
''' The settings. runData is the one set the whole program reads and changes; createXML and
''' GetXML keep it in plcCfg.xml beside the program.
''' </summary>
Public Structure xmlData
    ''' <summary>
    ''' A Structure, so assigning runData to another variable or passing it ByVal, as createXML
    ''' takes it, copies every field.
    ''' </summary>
    Dim delR As Boolean    '删除前询问
    Dim clrR As Boolean    '清空前询问
    Dim foD As Boolean     '文件夹模式
    Dim fM As Boolean      '不按格式添加
    Dim fT As String       '添加的格式
    Dim aM As Boolean      '启动时打开列表
    Dim aP As String       '上次保存的列表
    Dim fFM As Boolean     '排除格式
    Dim fDM As Boolean     '排除文件夹
    Dim fF As String       '排除的格式
    Dim fD As String       '排除的文件夹
    Dim tC As Byte         '标签读取方式
End Structure

Public Module xmlConfig
    Public runData As xmlData

    ''' <summary>
    ''' Overwrites plcCfg.xml whole on each call. Booleans go out as True or False and tC as its
    ''' number, each in an element named after its field.
    ''' </summary>
    Public Sub createXML(ByVal Mode As xmlData)    '写入配置文件
        Dim GY As New XmlTextWriter(Application.StartupPath & "\plcCfg.xml", System.Text.Encoding.GetEncoding("utf-8"))
        GY.Formatting = Formatting.Indented
        ' WriteStartDocument is never called, so this raw line is the file's only declaration.
        GY.WriteRaw("<?xml version=""1.0"" encoding=""utf-8"" ?>")
        GY.WriteStartElement("plcCfg")
        GY.WriteElementString("delR", Mode.delR)
        GY.WriteElementString("clrR", Mode.clrR)
        GY.WriteElementString("foD", Mode.foD)
        GY.WriteElementString("fM", Mode.fM)
        GY.WriteElementString("fT", Mode.fT)
        GY.WriteElementString("aM", Mode.aM)
        GY.WriteElementString("aP", Mode.aP)
        GY.WriteElementString("fFM", Mode.fFM)
        GY.WriteElementString("fDM", Mode.fDM)
        GY.WriteElementString("fF", Mode.fF)
        GY.WriteElementString("fD", Mode.fD)
        GY.WriteElementString("tC", Mode.tC)
        GY.WriteFullEndElement()
        GY.Close()
    End Sub

    ''' <summary>
    ''' Reads the elements in the order createXML writes them. ReadToFollowing only moves forward,
    ''' so an element placed before the last one read, or a missing element, leaves the reader at
    ''' the end. ReadString then gives an empty string, and the next CBool or CByte throws.
    ''' </summary>
    Public Function GetXML() As xmlData    '读取配置文件
        Dim drG As New XmlTextReader(File.OpenRead(Application.StartupPath & "\plcCfg.xml"))
        ' With no resolver, the reader fetches nothing that a DTD or entity in the file names.
        drG.XmlResolver = Nothing
        drG.ReadToFollowing("delR") : GetXML.delR = CBool(drG.ReadString)
        drG.ReadToFollowing("clrR") : GetXML.clrR = CBool(drG.ReadString)
        drG.ReadToFollowing("foD") : GetXML.foD = CBool(drG.ReadString)
        drG.ReadToFollowing("fM") : GetXML.fM = CBool(drG.ReadString)
        drG.ReadToFollowing("fT") : GetXML.fT = drG.ReadString
        drG.ReadToFollowing("aM") : GetXML.aM = CBool(drG.ReadString)
        drG.ReadToFollowing("aP") : GetXML.aP = drG.ReadString
        drG.ReadToFollowing("fFM") : GetXML.fFM = CBool(drG.ReadString)
        drG.ReadToFollowing("fDM") : GetXML.fDM = CBool(drG.ReadString)
        drG.ReadToFollowing("fF") : GetXML.fF = drG.ReadString
        drG.ReadToFollowing("fD") : GetXML.fD = drG.ReadString
        ' tC must hold a number from 0 to 255, or CByte throws.
        drG.ReadToFollowing("tC") : GetXML.tC = CByte(drG.ReadString)
        drG.Close()
    End Function
End Module
