namespace automlib
{
    /// <summary>Created by fenroria's ModuleEF; no member of it is used.</summary>
    public class Class1enviadordataaaaaa
    {
    }

    /// <summary>Created by fenroria's ModuleEF; no member of it is used.</summary>
    public class Classdatahandler
    {
    }

    /// <summary>Created by fenroria's ModuleEF; no member of it is used.</summary>
    public class Classpueblos_crimypat
    {
    }
}
