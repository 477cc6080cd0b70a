namespace astro
{
    /// <summary>
    /// The telescope's targets, shared by every chart and the telescope menu: the object last
    /// selected on a chart, and the object last slewed to, which is what a sync uses.
    /// </summary>
    public static class scopeTargetObject
    {
        public static lastObject LastObjectSelected = new lastObject();
        public static lastObject LastObjectSlewedTo = new lastObject();
    }
}
