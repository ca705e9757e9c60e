// Stand-in for the program's hidden string table: the texts are not given here, so each id
// stands for itself as a placeholder.
public static class ResourceStrings
{
    public static string GetString(int id)
    {
        return "#" + id;
    }
}
