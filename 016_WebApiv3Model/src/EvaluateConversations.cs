using System;

namespace WebApi.v3.Model;

/// <summary>
/// 会话评分实体类
/// </summary>
public class EvaluateConversations
{
    /// <summary>
    /// 主键标识符
    /// </summary>
    public int id { get; set; }

    /// <summary>
    /// 关联的会话唯一标识符
    /// </summary>
    public Guid conversationId { get; set; }

    /// <summary>
    /// 客户账号
    /// </summary>
    public string customerAccount { get; set; } = string.Empty;

    /// <summary>
    /// 客服账号
    /// </summary>
    public string serviceAgentAccount { get; set; } = string.Empty;

    /// <summary>
    /// 服务评分（可为空）
    /// </summary>
    public int? score { get; set; }

    /// <summary>
    /// 客户评价文字反馈内容
    /// </summary>
    public string comment { get; set; } = string.Empty;

    /// <summary>
    /// 评价提交时间（UTC时区，可为空）
    /// </summary>
    public DateTimeOffset? evaluatedAtUtc { get; set; }
}
