namespace astro
{
    public class rectangularProjectionConst
    {
    }
}
