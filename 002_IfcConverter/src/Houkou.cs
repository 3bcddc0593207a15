namespace IfcConverter
{
    /// <summary>
    /// 押出方向（断面の平面_押出軸）
    /// </summary>
    public enum Houkou
    {
        xy_z,
        xz_y,
        yz_x
    }
}
