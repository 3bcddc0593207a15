// Stand-in for the maker's updater AutoVerUp.exe: there is no update server here, so it makes no
// update and exits 0 (IfcMaker goes on; 3 would end it).
static class AutoVerUp
{
    static int Main(string[] args)
    {
        return 0;
    }
}
