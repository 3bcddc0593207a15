/*
 * Block record of a number and a name, with defaults.
 */
namespace IfcConverter
{
    public class CBlock
    {
        public int No;
        public string name;

        public CBlock()
        {
            No = 0;
            name = "";
        }
    }
}
