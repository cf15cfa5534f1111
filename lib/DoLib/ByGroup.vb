Imports System.Threading

''' <summary>
''' Builds every name of one pattern from pinyin syllables and asks WHOIS about each.
''' </summary>
Public Class ByGroup
    ''' <summary>The toneless Mandarin syllables, ü written v.</summary>
    Const Pinyin As String = "a ai an ang ao ba bai ban bang bao bei ben beng bi bian biao bie bin bing bo bu " &
        "ca cai can cang cao ce cen ceng cha chai chan chang chao che chen cheng chi chong chou chu chua chuai " &
        "chuan chuang chui chun chuo ci cong cou cu cuan cui cun cuo da dai dan dang dao de dei den deng di dia " &
        "dian diao die ding diu dong dou du duan dui dun duo e ei en eng er fa fan fang fei fen feng fo fou fu " &
        "ga gai gan gang gao ge gei gen geng gong gou gu gua guai guan guang gui gun guo ha hai han hang hao he " &
        "hei hen heng hong hou hu hua huai huan huang hui hun huo ji jia jian jiang jiao jie jin jing jiong jiu " &
        "ju juan jue jun ka kai kan kang kao ke kei ken keng kong kou ku kua kuai kuan kuang kui kun kuo la lai " &
        "lan lang lao le lei leng li lia lian liang liao lie lin ling liu lo long lou lu luan lun luo lv lve ma " &
        "mai man mang mao me mei men meng mi mian miao mie min ming miu mo mou mu na nai nan nang nao ne nei nen " &
        "neng ni nian niang niao nie nin ning niu nong nou nu nuan nun nuo nv nve o ou pa pai pan pang pao pei " &
        "pen peng pi pian piao pie pin ping po pou pu qi qia qian qiang qiao qie qin qing qiong qiu qu quan que " &
        "qun ran rang rao re ren reng ri rong rou ru rua ruan rui run ruo sa sai san sang sao se sen seng sha " &
        "shai shan shang shao she shei shen sheng shi shou shu shua shuai shuan shuang shui shun shuo si song " &
        "sou su suan sui sun suo ta tai tan tang tao te tei teng ti tian tiao tie ting tong tou tu tuan tui tun " &
        "tuo wa wai wan wang wei wen weng wo wu xi xia xian xiang xiao xie xin xing xiong xiu xu xuan xue xun ya " &
        "yan yang yao ye yi yin ying yo yong you yu yuan yue yun za zai zan zang zao ze zei zen zeng zha zhai " &
        "zhan zhang zhao zhe zhei zhen zheng zhi zhong zhou zhu zhua zhuai zhuan zhuang zhui zhun zhuo zi zong " &
        "zou zu zuan zui zun zuo"
    ''' <summary>The syllable lengths as the length lists name them, from two letters up.</summary>
    Shared ReadOnly Lengths() As String = {"两位单拼", "三位单拼", "四位单拼", "五位单拼"}

    Public Event MyEvent(ByVal d As DoInfo)
    Public Event MyEnd(ByVal str As String)
    Dim P1, P2, P3, P4 As String

    ''' <param name="P1">The length of A's syllables, such as 两位单拼.</param>
    ''' <param name="P2">The length of B's syllables.</param>
    ''' <param name="P3">The pattern, such as ABB.</param>
    ''' <param name="P4">The suffix with its dot, such as .com.</param>
    Public Sub New(ByVal P1 As String, ByVal P2 As String, ByVal P3 As String, ByVal P4 As String)
        Me.P1 = P1
        Me.P2 = P2
        Me.P3 = P3
        Me.P4 = P4
    End Sub

    ''' <summary>
    ''' Every name of the pattern without its suffix, in the table's order; a pattern of A alone
    ''' uses P1 alone.
    ''' </summary>
    Public Function Names() As List(Of String)
        Dim r As New List(Of String)
        Dim bs() As String = If(P3.Contains("B"), Syllables(P2), {""})
        For Each a As String In Syllables(P1)
            For Each b As String In bs
                r.Add(P3.Replace("A", a).Replace("B", b))
            Next
        Next
        Return r
    End Function

    ''' <summary>The table's syllables of one length, named as in the length lists.</summary>
    Public Shared Function Syllables(ByVal len As String) As String()
        Dim n As Integer = Array.IndexOf(Lengths, len) + 2
        Return Pinyin.Split(" "c).Where(Function(s) s.Length = n).ToArray()
    End Function

    ''' <summary>
    ''' Runs on the query thread: asks about each name and raises MyEvent, waits while rulePause
    ''' is set, stops when AppIsRun is cleared, and at its end clears AppIsRun and raises MyEnd.
    ''' </summary>
    Public Sub Gabb()
        Dim dod As New domain
        For Each n As String In Names()
            Do While rulePause AndAlso AppIsRun
                Thread.Sleep(100)
            Loop
            If Not AppIsRun Then Exit For
            RaiseEvent MyEvent(dod.Whois(n & P4))
        Next
        AppIsRun = False
        RaiseEvent MyEnd("查询结束")
    End Sub
End Class
