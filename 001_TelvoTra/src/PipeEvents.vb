''' <summary>
''' The commands of the pipe protocol between the classifier client (RsInteropClassifier) and the
''' classifier service. A command that ends in ";" is followed by its arguments, separated by
''' commas. CLIENT_NAMED_PIPE_NAME is the name of the client's own pipe, on which the
''' service calls back with "result;..." and "percentagedone;...".
''' </summary>
Public NotInheritable Class PipeEvents
    Public Const CLIENT_NAMED_PIPE_NAME As String = "classifierclient"
    Public Const CONNECT As String = "connect"
    Public Const DISCONNECT As String = "disconnect"
    Public Const RENAME_DB As String = "renamedb;"
    Public Const CLASSIFY_CANCEL As String = "classifycancel"
    Public Const STOP_SCHEDULER As String = "stopscheduler"
    Public Const TEACH_PAGE As String = "teachpage;"
    Public Const CLASSIFY_PAGE As String = "classifypage;"
    Public Const TEACH_DATABASE As String = "teachdatabase"
    Public Const SCHEDULE_PDF_COORDS_EXCTRACTION As String = "schedulepdfcoordsextraction;"
    Public Const GET_PERCENTAGE_DONE As String = "getpercentagedone"
    Public Const GET_CLASSIFIER_STATE As String = "getclassifierstate"
    Public Const IS_CLASSIFIABLE As String = "isclassifiable;"
    Public Const SET_CLASSIFIABLE As String = "setclassifiable;"
End Class
