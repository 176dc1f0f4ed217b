namespace VelnoMex.AI.Toolkit
{
    /// <summary>The step counts TaskManager.StartTask is begun with; a preview has no counted steps.</summary>
    public static class TaskType
    {
        public const int Preview = 0;
    }
}
