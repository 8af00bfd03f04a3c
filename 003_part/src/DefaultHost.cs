internal sealed class DefaultHost
{
    public DefaultHost()
    {
    }
}
